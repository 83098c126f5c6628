Partial Class Frm_CompareNColumnFourFiles
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_CompareNColumnFourFiles))
        Me.Txt_TempName = New System.Windows.Forms.TextBox
        Me.Grb_ChkOption = New System.Windows.Forms.GroupBox
        Me.Chk_OnlyInFourth = New System.Windows.Forms.CheckBox
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox
        Me.Chk_AllInBoth = New System.Windows.Forms.CheckBox
        Me.Chk_AllInPrimary = New System.Windows.Forms.CheckBox
        Me.Chk_OnlyInSecondary = New System.Windows.Forms.CheckBox
        Me.Chk_OnlyInPrimary = New System.Windows.Forms.CheckBox
        Me.Chk_OnlyInThird = New System.Windows.Forms.CheckBox
        Me.Chk_MatchBothTable = New System.Windows.Forms.CheckBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Grp_SF_ThreeFiles = New System.Windows.Forms.GroupBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Lst_SF_3_FourthFld_SelectAll = New System.Windows.Forms.CheckBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Lst_SF_3_FourthFld = New System.Windows.Forms.CheckedListBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Lst_SF_3_ThdFld = New System.Windows.Forms.CheckedListBox
        Me.Lst_SF_3_SecFld = New System.Windows.Forms.CheckedListBox
        Me.Lst_SF_3_PriFld = New System.Windows.Forms.CheckedListBox
        Me.Lst_SF_3_ThdFld_SelectAll = New System.Windows.Forms.CheckBox
        Me.Lst_SF_3_SecFld_SelectAll = New System.Windows.Forms.CheckBox
        Me.Lst_SF_3_PriFld_SelectAll = New System.Windows.Forms.CheckBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label2 = New System.Windows.Forms.Label
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton
        Me.Rb_ExistingWorkbook = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.Btn_Selectpath = New System.Windows.Forms.Button
        Me.Rb_NewWorkbook = New System.Windows.Forms.RadioButton
        Me.buttonOK = New System.Windows.Forms.Button
        Me.Btn_Remove = New System.Windows.Forms.Button
        Me.Lst_Condition = New System.Windows.Forms.ListBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Lst_4thWayFld = New System.Windows.Forms.ListBox
        Me.Cbo_4thSht = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Btn_Equal1 = New System.Windows.Forms.Button
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Cbo_PriSht = New System.Windows.Forms.ComboBox
        Me.Lst_PriFld = New System.Windows.Forms.ListBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Lst_SecFld = New System.Windows.Forms.ListBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Lst_3WayFld = New System.Windows.Forms.ListBox
        Me.Cbo_SecSht = New System.Windows.Forms.ComboBox
        Me.Cbo_3WaySht = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Btn_QuickTip = New System.Windows.Forms.Button
        Me.lblTo = New System.Windows.Forms.Label
        Me.lblEnterQuery = New System.Windows.Forms.Label
        Me.buttonHelp = New System.Windows.Forms.Button
        Me.buttonCancel = New System.Windows.Forms.Button
        Me.lblFrom = New System.Windows.Forms.Label
        Me.tabCtrlRelationJoinFiles = New System.Windows.Forms.CustomTabControl
        Me.JoinFiles = New System.Windows.Forms.TabPage
        Me.GrpBoxJoinFiles = New System.Windows.Forms.GroupBox
        Me.Grb_SelectLocation = New System.Windows.Forms.GroupBox
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.Txt_Selectedpath = New System.Windows.Forms.TextBox
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Grb_ChkOption.SuspendLayout()
        Me.Grp_SF_ThreeFiles.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Grp_ResultOption.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabCtrlRelationJoinFiles.SuspendLayout()
        Me.JoinFiles.SuspendLayout()
        Me.GrpBoxJoinFiles.SuspendLayout()
        Me.Grb_SelectLocation.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Txt_TempName
        '
        Me.Txt_TempName.Location = New System.Drawing.Point(253, 55)
        Me.Txt_TempName.Name = "Txt_TempName"
        Me.Txt_TempName.Size = New System.Drawing.Size(347, 20)
        Me.Txt_TempName.TabIndex = 14
        Me.Txt_TempName.Visible = False
        '
        'Grb_ChkOption
        '
        Me.Grb_ChkOption.Controls.Add(Me.Chk_OnlyInFourth)
        Me.Grb_ChkOption.Controls.Add(Me.Chk_SelectAll)
        Me.Grb_ChkOption.Controls.Add(Me.Chk_AllInBoth)
        Me.Grb_ChkOption.Controls.Add(Me.Chk_AllInPrimary)
        Me.Grb_ChkOption.Controls.Add(Me.Chk_OnlyInSecondary)
        Me.Grb_ChkOption.Controls.Add(Me.Chk_OnlyInPrimary)
        Me.Grb_ChkOption.Controls.Add(Me.Chk_OnlyInThird)
        Me.Grb_ChkOption.Controls.Add(Me.Chk_MatchBothTable)
        Me.Grb_ChkOption.Controls.Add(Me.Label12)
        Me.Grb_ChkOption.Location = New System.Drawing.Point(7, 242)
        Me.Grb_ChkOption.Name = "Grb_ChkOption"
        Me.Grb_ChkOption.Size = New System.Drawing.Size(707, 101)
        Me.Grb_ChkOption.TabIndex = 37
        Me.Grb_ChkOption.TabStop = False
        Me.Grb_ChkOption.Text = "Select the Output Option"
        '
        'Chk_OnlyInFourth
        '
        Me.Chk_OnlyInFourth.AutoSize = True
        Me.Chk_OnlyInFourth.Location = New System.Drawing.Point(376, 19)
        Me.Chk_OnlyInFourth.Name = "Chk_OnlyInFourth"
        Me.Chk_OnlyInFourth.Size = New System.Drawing.Size(271, 17)
        Me.Chk_OnlyInFourth.TabIndex = 52
        Me.Chk_OnlyInFourth.Text = "Records in fourth sheet not available in other sheets"
        Me.Chk_OnlyInFourth.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_SelectAll.Location = New System.Drawing.Point(376, 80)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 51
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_AllInBoth
        '
        Me.Chk_AllInBoth.AutoSize = True
        Me.Chk_AllInBoth.Location = New System.Drawing.Point(376, 60)
        Me.Chk_AllInBoth.Name = "Chk_AllInBoth"
        Me.Chk_AllInBoth.Size = New System.Drawing.Size(145, 17)
        Me.Chk_AllInBoth.TabIndex = 50
        Me.Chk_AllInBoth.Text = "All records from all sheets"
        Me.Chk_AllInBoth.UseVisualStyleBackColor = True
        '
        'Chk_AllInPrimary
        '
        Me.Chk_AllInPrimary.AutoSize = True
        Me.Chk_AllInPrimary.Location = New System.Drawing.Point(376, 39)
        Me.Chk_AllInPrimary.Name = "Chk_AllInPrimary"
        Me.Chk_AllInPrimary.Size = New System.Drawing.Size(146, 17)
        Me.Chk_AllInPrimary.TabIndex = 49
        Me.Chk_AllInPrimary.Text = "All records from first sheet"
        Me.Chk_AllInPrimary.UseVisualStyleBackColor = True
        '
        'Chk_OnlyInSecondary
        '
        Me.Chk_OnlyInSecondary.AutoSize = True
        Me.Chk_OnlyInSecondary.Location = New System.Drawing.Point(72, 60)
        Me.Chk_OnlyInSecondary.Name = "Chk_OnlyInSecondary"
        Me.Chk_OnlyInSecondary.Size = New System.Drawing.Size(279, 17)
        Me.Chk_OnlyInSecondary.TabIndex = 48
        Me.Chk_OnlyInSecondary.Text = "Records in second sheet not available in other sheets"
        Me.Chk_OnlyInSecondary.UseVisualStyleBackColor = True
        '
        'Chk_OnlyInPrimary
        '
        Me.Chk_OnlyInPrimary.AutoSize = True
        Me.Chk_OnlyInPrimary.Location = New System.Drawing.Point(72, 39)
        Me.Chk_OnlyInPrimary.Name = "Chk_OnlyInPrimary"
        Me.Chk_OnlyInPrimary.Size = New System.Drawing.Size(260, 17)
        Me.Chk_OnlyInPrimary.TabIndex = 47
        Me.Chk_OnlyInPrimary.Text = "Records in first sheet not available in other sheets"
        Me.Chk_OnlyInPrimary.UseVisualStyleBackColor = True
        '
        'Chk_OnlyInThird
        '
        Me.Chk_OnlyInThird.AutoSize = True
        Me.Chk_OnlyInThird.Location = New System.Drawing.Point(72, 80)
        Me.Chk_OnlyInThird.Name = "Chk_OnlyInThird"
        Me.Chk_OnlyInThird.Size = New System.Drawing.Size(264, 17)
        Me.Chk_OnlyInThird.TabIndex = 46
        Me.Chk_OnlyInThird.Text = "Records in third sheet not available in other sheets"
        Me.Chk_OnlyInThird.UseVisualStyleBackColor = True
        '
        'Chk_MatchBothTable
        '
        Me.Chk_MatchBothTable.AutoSize = True
        Me.Chk_MatchBothTable.Location = New System.Drawing.Point(72, 19)
        Me.Chk_MatchBothTable.Name = "Chk_MatchBothTable"
        Me.Chk_MatchBothTable.Size = New System.Drawing.Size(176, 17)
        Me.Chk_MatchBothTable.TabIndex = 45
        Me.Chk_MatchBothTable.Text = "Matched records from all sheets"
        Me.Chk_MatchBothTable.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(7, 19)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 13)
        Me.Label12.TabIndex = 44
        Me.Label12.Text = "STEP 10:"
        '
        'Grp_SF_ThreeFiles
        '
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Label24)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_FourthFld_SelectAll)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Label23)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_FourthFld)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Label10)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Label8)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Label9)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_ThdFld)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_SecFld)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_PriFld)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_ThdFld_SelectAll)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_SecFld_SelectAll)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_PriFld_SelectAll)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Label13)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Label11)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Label19)
        Me.Grp_SF_ThreeFiles.Location = New System.Drawing.Point(5, 59)
        Me.Grp_SF_ThreeFiles.Name = "Grp_SF_ThreeFiles"
        Me.Grp_SF_ThreeFiles.Size = New System.Drawing.Size(721, 353)
        Me.Grp_SF_ThreeFiles.TabIndex = 45
        Me.Grp_SF_ThreeFiles.TabStop = False
        Me.Grp_SF_ThreeFiles.Text = "Select Fields :"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label24.ForeColor = System.Drawing.Color.Blue
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(542, 328)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(119, 13)
        Me.Label24.TabIndex = 51
        Me.Label24.Text = "(CLICK THIS BUTTON)"
        '
        'Lst_SF_3_FourthFld_SelectAll
        '
        Me.Lst_SF_3_FourthFld_SelectAll.AutoSize = True
        Me.Lst_SF_3_FourthFld_SelectAll.Location = New System.Drawing.Point(545, 305)
        Me.Lst_SF_3_FourthFld_SelectAll.Name = "Lst_SF_3_FourthFld_SelectAll"
        Me.Lst_SF_3_FourthFld_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Lst_SF_3_FourthFld_SelectAll.TabIndex = 50
        Me.Lst_SF_3_FourthFld_SelectAll.Text = "Select All"
        Me.Lst_SF_3_FourthFld_SelectAll.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(542, 29)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(62, 13)
        Me.Label23.TabIndex = 49
        Me.Label23.Text = "Fou&rth File :"
        '
        'Lst_SF_3_FourthFld
        '
        Me.Lst_SF_3_FourthFld.CheckOnClick = True
        Me.Lst_SF_3_FourthFld.FormattingEnabled = True
        Me.Lst_SF_3_FourthFld.Location = New System.Drawing.Point(545, 57)
        Me.Lst_SF_3_FourthFld.Name = "Lst_SF_3_FourthFld"
        Me.Lst_SF_3_FourthFld.Size = New System.Drawing.Size(170, 244)
        Me.Lst_SF_3_FourthFld.TabIndex = 48
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(16, 328)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(119, 13)
        Me.Label10.TabIndex = 45
        Me.Label10.Text = "(CLICK THIS BUTTON)"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(192, 328)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(119, 13)
        Me.Label8.TabIndex = 46
        Me.Label8.Text = "(CLICK THIS BUTTON)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(368, 328)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(119, 13)
        Me.Label9.TabIndex = 47
        Me.Label9.Text = "(CLICK THIS BUTTON)"
        '
        'Lst_SF_3_ThdFld
        '
        Me.Lst_SF_3_ThdFld.CheckOnClick = True
        Me.Lst_SF_3_ThdFld.FormattingEnabled = True
        Me.Lst_SF_3_ThdFld.Location = New System.Drawing.Point(371, 57)
        Me.Lst_SF_3_ThdFld.Name = "Lst_SF_3_ThdFld"
        Me.Lst_SF_3_ThdFld.Size = New System.Drawing.Size(170, 244)
        Me.Lst_SF_3_ThdFld.TabIndex = 36
        '
        'Lst_SF_3_SecFld
        '
        Me.Lst_SF_3_SecFld.CheckOnClick = True
        Me.Lst_SF_3_SecFld.FormattingEnabled = True
        Me.Lst_SF_3_SecFld.Location = New System.Drawing.Point(195, 57)
        Me.Lst_SF_3_SecFld.Name = "Lst_SF_3_SecFld"
        Me.Lst_SF_3_SecFld.Size = New System.Drawing.Size(170, 244)
        Me.Lst_SF_3_SecFld.TabIndex = 35
        '
        'Lst_SF_3_PriFld
        '
        Me.Lst_SF_3_PriFld.CheckOnClick = True
        Me.Lst_SF_3_PriFld.FormattingEnabled = True
        Me.Lst_SF_3_PriFld.Location = New System.Drawing.Point(19, 57)
        Me.Lst_SF_3_PriFld.Name = "Lst_SF_3_PriFld"
        Me.Lst_SF_3_PriFld.Size = New System.Drawing.Size(170, 244)
        Me.Lst_SF_3_PriFld.TabIndex = 34
        '
        'Lst_SF_3_ThdFld_SelectAll
        '
        Me.Lst_SF_3_ThdFld_SelectAll.AutoSize = True
        Me.Lst_SF_3_ThdFld_SelectAll.Location = New System.Drawing.Point(371, 306)
        Me.Lst_SF_3_ThdFld_SelectAll.Name = "Lst_SF_3_ThdFld_SelectAll"
        Me.Lst_SF_3_ThdFld_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Lst_SF_3_ThdFld_SelectAll.TabIndex = 33
        Me.Lst_SF_3_ThdFld_SelectAll.Text = "Select All"
        Me.Lst_SF_3_ThdFld_SelectAll.UseVisualStyleBackColor = True
        '
        'Lst_SF_3_SecFld_SelectAll
        '
        Me.Lst_SF_3_SecFld_SelectAll.AutoSize = True
        Me.Lst_SF_3_SecFld_SelectAll.Location = New System.Drawing.Point(195, 306)
        Me.Lst_SF_3_SecFld_SelectAll.Name = "Lst_SF_3_SecFld_SelectAll"
        Me.Lst_SF_3_SecFld_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Lst_SF_3_SecFld_SelectAll.TabIndex = 32
        Me.Lst_SF_3_SecFld_SelectAll.Text = "Select All"
        Me.Lst_SF_3_SecFld_SelectAll.UseVisualStyleBackColor = True
        '
        'Lst_SF_3_PriFld_SelectAll
        '
        Me.Lst_SF_3_PriFld_SelectAll.AutoSize = True
        Me.Lst_SF_3_PriFld_SelectAll.Location = New System.Drawing.Point(19, 305)
        Me.Lst_SF_3_PriFld_SelectAll.Name = "Lst_SF_3_PriFld_SelectAll"
        Me.Lst_SF_3_PriFld_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Lst_SF_3_PriFld_SelectAll.TabIndex = 31
        Me.Lst_SF_3_PriFld_SelectAll.Text = "Select All"
        Me.Lst_SF_3_PriFld_SelectAll.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(16, 29)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(66, 13)
        Me.Label13.TabIndex = 23
        Me.Label13.Text = "Pri&mary File :"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(192, 29)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(69, 13)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "Se&cond File :"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(368, 29)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(56, 13)
        Me.Label19.TabIndex = 29
        Me.Label19.Text = "Thi&rd File :"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Grp_SF_ThreeFiles)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(732, 479)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "Select Fields"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(31, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(442, 13)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Note : Select Fields could be applicable only for ""Matched Records from both tables"" option "
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        Me.Grp_ResultOption.Location = New System.Drawing.Point(7, 348)
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.Size = New System.Drawing.Size(707, 31)
        Me.Grp_ResultOption.TabIndex = 58
        Me.Grp_ResultOption.TabStop = False
        '
        'Rb_ExcelSheet
        '
        Me.Rb_ExcelSheet.AutoSize = True
        Me.Rb_ExcelSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExcelSheet.Location = New System.Drawing.Point(240, 9)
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
        Me.Rb_ResultForm.Location = New System.Drawing.Point(72, 9)
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.Size = New System.Drawing.Size(81, 17)
        Me.Rb_ResultForm.TabIndex = 0
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.Text = "Result Form"
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'Rb_ExistingWorkbook
        '
        Me.Rb_ExistingWorkbook.AutoSize = True
        Me.Rb_ExistingWorkbook.Checked = True
        Me.Rb_ExistingWorkbook.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExistingWorkbook.Location = New System.Drawing.Point(72, 10)
        Me.Rb_ExistingWorkbook.Name = "Rb_ExistingWorkbook"
        Me.Rb_ExistingWorkbook.Size = New System.Drawing.Size(108, 17)
        Me.Rb_ExistingWorkbook.TabIndex = 8
        Me.Rb_ExistingWorkbook.TabStop = True
        Me.Rb_ExistingWorkbook.Text = "Active Workbook"
        Me.Rb_ExistingWorkbook.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(154, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Workbook Name:"
        Me.Label1.Visible = False
        '
        'Btn_Selectpath
        '
        Me.Btn_Selectpath.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Selectpath.Location = New System.Drawing.Point(606, 31)
        Me.Btn_Selectpath.Name = "Btn_Selectpath"
        Me.Btn_Selectpath.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Selectpath.TabIndex = 16
        Me.Btn_Selectpath.Text = "Select path"
        Me.Btn_Selectpath.UseVisualStyleBackColor = True
        Me.Btn_Selectpath.Visible = False
        '
        'Rb_NewWorkbook
        '
        Me.Rb_NewWorkbook.AutoSize = True
        Me.Rb_NewWorkbook.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_NewWorkbook.Location = New System.Drawing.Point(239, 10)
        Me.Rb_NewWorkbook.Name = "Rb_NewWorkbook"
        Me.Rb_NewWorkbook.Size = New System.Drawing.Size(100, 17)
        Me.Rb_NewWorkbook.TabIndex = 9
        Me.Rb_NewWorkbook.Text = "New Workbook"
        Me.Rb_NewWorkbook.UseVisualStyleBackColor = True
        '
        'buttonOK
        '
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(588, 514)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(73, 23)
        Me.buttonOK.TabIndex = 49
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'Btn_Remove
        '
        Me.Btn_Remove.Location = New System.Drawing.Point(646, 208)
        Me.Btn_Remove.Name = "Btn_Remove"
        Me.Btn_Remove.Size = New System.Drawing.Size(68, 30)
        Me.Btn_Remove.TabIndex = 62
        Me.Btn_Remove.Text = "Remove"
        Me.Btn_Remove.UseVisualStyleBackColor = True
        '
        'Lst_Condition
        '
        Me.Lst_Condition.FormattingEnabled = True
        Me.Lst_Condition.Location = New System.Drawing.Point(7, 208)
        Me.Lst_Condition.Name = "Lst_Condition"
        Me.Lst_Condition.Size = New System.Drawing.Size(633, 30)
        Me.Lst_Condition.TabIndex = 61
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Lst_4thWayFld)
        Me.GroupBox1.Controls.Add(Me.Cbo_4thSht)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Btn_Equal1)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Cbo_PriSht)
        Me.GroupBox1.Controls.Add(Me.Lst_PriFld)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Lst_SecFld)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Lst_3WayFld)
        Me.GroupBox1.Controls.Add(Me.Cbo_SecSht)
        Me.GroupBox1.Controls.Add(Me.Cbo_3WaySht)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(707, 194)
        Me.GroupBox1.TabIndex = 60
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Sheets :"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(597, 17)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(68, 13)
        Me.Label22.TabIndex = 66
        Me.Label22.Text = "Fourth Sheet"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.Blue
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(532, 63)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(47, 13)
        Me.Label20.TabIndex = 65
        Me.Label20.Text = "STEP 8:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.Blue
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(532, 17)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(47, 13)
        Me.Label21.TabIndex = 64
        Me.Label21.Text = "STEP 4:"
        '
        'Lst_4thWayFld
        '
        Me.Lst_4thWayFld.FormattingEnabled = True
        Me.Lst_4thWayFld.Location = New System.Drawing.Point(535, 80)
        Me.Lst_4thWayFld.Name = "Lst_4thWayFld"
        Me.Lst_4thWayFld.Size = New System.Drawing.Size(165, 82)
        Me.Lst_4thWayFld.TabIndex = 62
        '
        'Cbo_4thSht
        '
        Me.Cbo_4thSht.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_4thSht.FormattingEnabled = True
        Me.Cbo_4thSht.Location = New System.Drawing.Point(535, 38)
        Me.Cbo_4thSht.Name = "Cbo_4thSht"
        Me.Cbo_4thSht.Size = New System.Drawing.Size(165, 21)
        Me.Cbo_4thSht.TabIndex = 63
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.Blue
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(387, 176)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(47, 13)
        Me.Label18.TabIndex = 58
        Me.Label18.Text = "STEP 9:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(356, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 61
        Me.Label3.Text = "STEP 7:"
        '
        'Btn_Equal1
        '
        Me.Btn_Equal1.Location = New System.Drawing.Point(326, 166)
        Me.Btn_Equal1.Name = "Btn_Equal1"
        Me.Btn_Equal1.Size = New System.Drawing.Size(55, 23)
        Me.Btn_Equal1.TabIndex = 11
        Me.Btn_Equal1.Text = "="
        Me.Btn_Equal1.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(180, 63)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 13)
        Me.Label14.TabIndex = 59
        Me.Label14.Text = "STEP 6:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(356, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 60
        Me.Label4.Text = "STEP 3:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.Blue
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(4, 63)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(47, 13)
        Me.Label17.TabIndex = 55
        Me.Label17.Text = "STEP 5:"
        '
        'Cbo_PriSht
        '
        Me.Cbo_PriSht.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_PriSht.FormattingEnabled = True
        Me.Cbo_PriSht.Location = New System.Drawing.Point(7, 38)
        Me.Cbo_PriSht.Name = "Cbo_PriSht"
        Me.Cbo_PriSht.Size = New System.Drawing.Size(165, 21)
        Me.Cbo_PriSht.TabIndex = 1
        '
        'Lst_PriFld
        '
        Me.Lst_PriFld.FormattingEnabled = True
        Me.Lst_PriFld.Location = New System.Drawing.Point(7, 80)
        Me.Lst_PriFld.Name = "Lst_PriFld"
        Me.Lst_PriFld.Size = New System.Drawing.Size(165, 82)
        Me.Lst_PriFld.TabIndex = 1
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Blue
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(180, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(47, 13)
        Me.Label15.TabIndex = 57
        Me.Label15.Text = "STEP 2:"
        '
        'Lst_SecFld
        '
        Me.Lst_SecFld.FormattingEnabled = True
        Me.Lst_SecFld.Location = New System.Drawing.Point(183, 80)
        Me.Lst_SecFld.Name = "Lst_SecFld"
        Me.Lst_SecFld.Size = New System.Drawing.Size(165, 82)
        Me.Lst_SecFld.TabIndex = 2
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Blue
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(4, 17)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(47, 13)
        Me.Label16.TabIndex = 56
        Me.Label16.Text = "STEP 1:"
        '
        'Lst_3WayFld
        '
        Me.Lst_3WayFld.FormattingEnabled = True
        Me.Lst_3WayFld.Location = New System.Drawing.Point(359, 80)
        Me.Lst_3WayFld.Name = "Lst_3WayFld"
        Me.Lst_3WayFld.Size = New System.Drawing.Size(165, 82)
        Me.Lst_3WayFld.TabIndex = 3
        '
        'Cbo_SecSht
        '
        Me.Cbo_SecSht.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SecSht.FormattingEnabled = True
        Me.Cbo_SecSht.Location = New System.Drawing.Point(183, 38)
        Me.Cbo_SecSht.Name = "Cbo_SecSht"
        Me.Cbo_SecSht.Size = New System.Drawing.Size(165, 21)
        Me.Cbo_SecSht.TabIndex = 2
        '
        'Cbo_3WaySht
        '
        Me.Cbo_3WaySht.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_3WaySht.FormattingEnabled = True
        Me.Cbo_3WaySht.Location = New System.Drawing.Point(359, 38)
        Me.Cbo_3WaySht.Name = "Cbo_3WaySht"
        Me.Cbo_3WaySht.Size = New System.Drawing.Size(165, 21)
        Me.Cbo_3WaySht.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(423, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Third Sheet"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(244, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Second Sheet"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(59, 17)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(57, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "First Sheet"
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_QuickTip.Location = New System.Drawing.Point(85, 514)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 51
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTo.Location = New System.Drawing.Point(384, 132)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(0, 13)
        Me.lblTo.TabIndex = 46
        '
        'lblEnterQuery
        '
        Me.lblEnterQuery.AutoSize = True
        Me.lblEnterQuery.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEnterQuery.Location = New System.Drawing.Point(401, 99)
        Me.lblEnterQuery.Name = "lblEnterQuery"
        Me.lblEnterQuery.Size = New System.Drawing.Size(0, 13)
        Me.lblEnterQuery.TabIndex = 44
        '
        'buttonHelp
        '
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(5, 514)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(73, 23)
        Me.buttonHelp.TabIndex = 48
        Me.buttonHelp.Text = "&Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(667, 514)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(73, 23)
        Me.buttonCancel.TabIndex = 50
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFrom.Location = New System.Drawing.Point(273, 132)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(0, 13)
        Me.lblFrom.TabIndex = 45
        '
        'tabCtrlRelationJoinFiles
        '
        Me.tabCtrlRelationJoinFiles.Controls.Add(Me.JoinFiles)
        Me.tabCtrlRelationJoinFiles.Controls.Add(Me.TabPage1)
        Me.tabCtrlRelationJoinFiles.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        '
        '
        '
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.FocusTrack = False
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.HotTrack = True
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.Opacity = 1.0!
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.Overlap = 16
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.Radius = 22
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.ShowTabCloser = False
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabCtrlRelationJoinFiles.HotTrack = True
        Me.tabCtrlRelationJoinFiles.Location = New System.Drawing.Point(2, 3)
        Me.tabCtrlRelationJoinFiles.Name = "tabCtrlRelationJoinFiles"
        Me.tabCtrlRelationJoinFiles.SelectedIndex = 0
        Me.tabCtrlRelationJoinFiles.Size = New System.Drawing.Size(740, 510)
        Me.tabCtrlRelationJoinFiles.TabIndex = 47
        '
        'JoinFiles
        '
        Me.JoinFiles.AccessibleName = "tabCtrlJoinFiles"
        Me.JoinFiles.BackColor = System.Drawing.SystemColors.Control
        Me.JoinFiles.Controls.Add(Me.GrpBoxJoinFiles)
        Me.JoinFiles.Location = New System.Drawing.Point(4, 27)
        Me.JoinFiles.Name = "JoinFiles"
        Me.JoinFiles.Padding = New System.Windows.Forms.Padding(3)
        Me.JoinFiles.Size = New System.Drawing.Size(732, 479)
        Me.JoinFiles.TabIndex = 0
        Me.JoinFiles.Text = "Input"
        '
        'GrpBoxJoinFiles
        '
        Me.GrpBoxJoinFiles.Controls.Add(Me.Btn_Remove)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Lst_Condition)
        Me.GrpBoxJoinFiles.Controls.Add(Me.GroupBox1)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Grb_ChkOption)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Grp_ResultOption)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Grb_SelectLocation)
        Me.GrpBoxJoinFiles.Location = New System.Drawing.Point(7, 3)
        Me.GrpBoxJoinFiles.Name = "GrpBoxJoinFiles"
        Me.GrpBoxJoinFiles.Size = New System.Drawing.Size(720, 470)
        Me.GrpBoxJoinFiles.TabIndex = 1
        Me.GrpBoxJoinFiles.TabStop = False
        '
        'Grb_SelectLocation
        '
        Me.Grb_SelectLocation.Controls.Add(Me.DataGridView2)
        Me.Grb_SelectLocation.Controls.Add(Me.Txt_Selectedpath)
        Me.Grb_SelectLocation.Controls.Add(Me.Btn_Selectpath)
        Me.Grb_SelectLocation.Controls.Add(Me.Txt_TempName)
        Me.Grb_SelectLocation.Controls.Add(Me.Label1)
        Me.Grb_SelectLocation.Controls.Add(Me.Rb_ExistingWorkbook)
        Me.Grb_SelectLocation.Controls.Add(Me.Rb_NewWorkbook)
        Me.Grb_SelectLocation.Location = New System.Drawing.Point(7, 384)
        Me.Grb_SelectLocation.Name = "Grb_SelectLocation"
        Me.Grb_SelectLocation.Size = New System.Drawing.Size(707, 80)
        Me.Grb_SelectLocation.TabIndex = 59
        Me.Grb_SelectLocation.TabStop = False
        Me.Grb_SelectLocation.Visible = False
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Location = New System.Drawing.Point(61, 31)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.Size = New System.Drawing.Size(37, 29)
        Me.DataGridView2.TabIndex = 18
        Me.DataGridView2.Visible = False
        '
        'Txt_Selectedpath
        '
        Me.Txt_Selectedpath.Location = New System.Drawing.Point(144, 31)
        Me.Txt_Selectedpath.Name = "Txt_Selectedpath"
        Me.Txt_Selectedpath.Size = New System.Drawing.Size(456, 20)
        Me.Txt_Selectedpath.TabIndex = 17
        Me.Txt_Selectedpath.Visible = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Frm_CompareNColumnFourFiles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(744, 541)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.lblEnterQuery)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.tabCtrlRelationJoinFiles)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_CompareNColumnFourFiles"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CompareNColumn - Four Files"
        Me.Grb_ChkOption.ResumeLayout(False)
        Me.Grb_ChkOption.PerformLayout()
        Me.Grp_SF_ThreeFiles.ResumeLayout(False)
        Me.Grp_SF_ThreeFiles.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabCtrlRelationJoinFiles.ResumeLayout(False)
        Me.JoinFiles.ResumeLayout(False)
        Me.GrpBoxJoinFiles.ResumeLayout(False)
        Me.Grb_SelectLocation.ResumeLayout(False)
        Me.Grb_SelectLocation.PerformLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
