Partial Class Frm_Link_Analysis_New
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Link_Analysis_New))
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Grp_SF_TwoFiles = New System.Windows.Forms.GroupBox()
        Me.Lst_SF_2_SecFld = New System.Windows.Forms.CheckedListBox()
        Me.Lst_SF_2_PriFld = New System.Windows.Forms.CheckedListBox()
        Me.Chk_SF_2_PriFld_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_SF_2_SecFld_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Grp_SF_ThreeFiles = New System.Windows.Forms.GroupBox()
        Me.Lst_SF_3_ThdFld = New System.Windows.Forms.CheckedListBox()
        Me.Lst_SF_3_SecFld = New System.Windows.Forms.CheckedListBox()
        Me.Lst_SF_3_PriFld = New System.Windows.Forms.CheckedListBox()
        Me.Lst_SF_3_ThdFld_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Lst_SF_3_SecFld_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Lst_SF_3_PriFld_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.GrpBoxAnalysisClassifyAccumulateDummy = New System.Windows.Forms.GroupBox()
        Me.Grp_DisplayOptions = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Rb_Horizontal = New System.Windows.Forms.RadioButton()
        Me.Rb_Columnar = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Cbo_AnalysisField = New System.Windows.Forms.ComboBox()
        Me.Cbo_Summary = New System.Windows.Forms.ComboBox()
        Me.Rb_Details = New System.Windows.Forms.RadioButton()
        Me.Rb_Summary = New System.Windows.Forms.RadioButton()
        Me.Grb_SelectLocation = New System.Windows.Forms.GroupBox()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.Txt_Selectedpath = New System.Windows.Forms.TextBox()
        Me.Btn_Selectpath = New System.Windows.Forms.Button()
        Me.Txt_TempName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Rb_ExistingWorkbook = New System.Windows.Forms.RadioButton()
        Me.Rb_NewWorkbook = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Rb_GreaterThenThree = New System.Windows.Forms.RadioButton()
        Me.Rb_ThreeFiles = New System.Windows.Forms.RadioButton()
        Me.Rb_TwoFiles = New System.Windows.Forms.RadioButton()
        Me.Grp_Result_Options = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Chk_All_In_PrimarySecondary = New System.Windows.Forms.CheckBox()
        Me.Chk_Consolidated = New System.Windows.Forms.CheckBox()
        Me.Chk_Avl_Sec_NotIn_Pri = New System.Windows.Forms.CheckBox()
        Me.Chk_Avl_Pri_NotIn_Sec = New System.Windows.Forms.CheckBox()
        Me.Chk_Only_In_Secondary = New System.Windows.Forms.CheckBox()
        Me.Chk_Only_In_Primary = New System.Windows.Forms.CheckBox()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_FullyMatched = New System.Windows.Forms.CheckBox()
        Me.Grp_LinkAnalysis_3WayMatching = New System.Windows.Forms.GroupBox()
        Me.Chk_AllInBoth = New System.Windows.Forms.CheckBox()
        Me.Chk_3_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_AllInPrimary = New System.Windows.Forms.CheckBox()
        Me.Chk_OnlyInPrimary = New System.Windows.Forms.CheckBox()
        Me.Chk_OnlyInSecondary = New System.Windows.Forms.CheckBox()
        Me.Chk_MatchBothTable = New System.Windows.Forms.CheckBox()
        Me.Chk_UnmatchBothTable = New System.Windows.Forms.CheckBox()
        Me.Grp_LinkAnalysis_Gr = New System.Windows.Forms.GroupBox()
        Me.Chk_Consolidated1 = New System.Windows.Forms.CheckBox()
        Me.Chk_LA_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_PartiallyMatched1 = New System.Windows.Forms.CheckBox()
        Me.Chk_FullyMatched1 = New System.Windows.Forms.CheckBox()
        Me.Chk_NotMatched1 = New System.Windows.Forms.CheckBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.TabPage1.SuspendLayout()
        Me.Grp_SF_TwoFiles.SuspendLayout()
        Me.Grp_SF_ThreeFiles.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GrpBoxAnalysisClassifyAccumulateDummy.SuspendLayout()
        Me.Grp_DisplayOptions.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Grb_SelectLocation.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Grp_Result_Options.SuspendLayout()
        Me.Grp_LinkAnalysis_3WayMatching.SuspendLayout()
        Me.Grp_LinkAnalysis_Gr.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Grp_SF_TwoFiles)
        Me.TabPage1.Controls.Add(Me.Grp_SF_ThreeFiles)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(615, 393)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "Select Fields"
        '
        'Grp_SF_TwoFiles
        '
        Me.Grp_SF_TwoFiles.Controls.Add(Me.Lst_SF_2_SecFld)
        Me.Grp_SF_TwoFiles.Controls.Add(Me.Lst_SF_2_PriFld)
        Me.Grp_SF_TwoFiles.Controls.Add(Me.Chk_SF_2_PriFld_SelectAll)
        Me.Grp_SF_TwoFiles.Controls.Add(Me.Chk_SF_2_SecFld_SelectAll)
        Me.Grp_SF_TwoFiles.Controls.Add(Me.Label18)
        Me.Grp_SF_TwoFiles.Controls.Add(Me.Label17)
        Me.Grp_SF_TwoFiles.Location = New System.Drawing.Point(9, 10)
        Me.Grp_SF_TwoFiles.Name = "Grp_SF_TwoFiles"
        Me.Grp_SF_TwoFiles.Size = New System.Drawing.Size(600, 325)
        Me.Grp_SF_TwoFiles.TabIndex = 42
        Me.Grp_SF_TwoFiles.TabStop = False
        Me.Grp_SF_TwoFiles.Text = "Select Fields :"
        '
        'Lst_SF_2_SecFld
        '
        Me.Lst_SF_2_SecFld.CheckOnClick = True
        Me.Lst_SF_2_SecFld.FormattingEnabled = True
        Me.Lst_SF_2_SecFld.Location = New System.Drawing.Point(322, 58)
        Me.Lst_SF_2_SecFld.Name = "Lst_SF_2_SecFld"
        Me.Lst_SF_2_SecFld.Size = New System.Drawing.Size(190, 214)
        Me.Lst_SF_2_SecFld.TabIndex = 45
        '
        'Lst_SF_2_PriFld
        '
        Me.Lst_SF_2_PriFld.CheckOnClick = True
        Me.Lst_SF_2_PriFld.FormattingEnabled = True
        Me.Lst_SF_2_PriFld.Location = New System.Drawing.Point(73, 58)
        Me.Lst_SF_2_PriFld.Name = "Lst_SF_2_PriFld"
        Me.Lst_SF_2_PriFld.Size = New System.Drawing.Size(190, 214)
        Me.Lst_SF_2_PriFld.TabIndex = 44
        '
        'Chk_SF_2_PriFld_SelectAll
        '
        Me.Chk_SF_2_PriFld_SelectAll.AutoSize = True
        Me.Chk_SF_2_PriFld_SelectAll.Location = New System.Drawing.Point(73, 278)
        Me.Chk_SF_2_PriFld_SelectAll.Name = "Chk_SF_2_PriFld_SelectAll"
        Me.Chk_SF_2_PriFld_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SF_2_PriFld_SelectAll.TabIndex = 43
        Me.Chk_SF_2_PriFld_SelectAll.Text = "Select All"
        Me.Chk_SF_2_PriFld_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_SF_2_SecFld_SelectAll
        '
        Me.Chk_SF_2_SecFld_SelectAll.AutoSize = True
        Me.Chk_SF_2_SecFld_SelectAll.Location = New System.Drawing.Point(322, 278)
        Me.Chk_SF_2_SecFld_SelectAll.Name = "Chk_SF_2_SecFld_SelectAll"
        Me.Chk_SF_2_SecFld_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SF_2_SecFld_SelectAll.TabIndex = 42
        Me.Chk_SF_2_SecFld_SelectAll.Text = "Select All"
        Me.Chk_SF_2_SecFld_SelectAll.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(70, 36)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(63, 13)
        Me.Label18.TabIndex = 36
        Me.Label18.Text = "Pri&mary File:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(325, 36)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(80, 13)
        Me.Label17.TabIndex = 37
        Me.Label17.Text = "Seco&ndary File:"
        '
        'Grp_SF_ThreeFiles
        '
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_ThdFld)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_SecFld)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_PriFld)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_ThdFld_SelectAll)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_SecFld_SelectAll)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_PriFld_SelectAll)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Label13)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Label12)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Label11)
        Me.Grp_SF_ThreeFiles.Location = New System.Drawing.Point(9, 10)
        Me.Grp_SF_ThreeFiles.Name = "Grp_SF_ThreeFiles"
        Me.Grp_SF_ThreeFiles.Size = New System.Drawing.Size(600, 325)
        Me.Grp_SF_ThreeFiles.TabIndex = 43
        Me.Grp_SF_ThreeFiles.TabStop = False
        Me.Grp_SF_ThreeFiles.Text = "Select Fields :"
        '
        'Lst_SF_3_ThdFld
        '
        Me.Lst_SF_3_ThdFld.CheckOnClick = True
        Me.Lst_SF_3_ThdFld.FormattingEnabled = True
        Me.Lst_SF_3_ThdFld.Location = New System.Drawing.Point(407, 57)
        Me.Lst_SF_3_ThdFld.Name = "Lst_SF_3_ThdFld"
        Me.Lst_SF_3_ThdFld.Size = New System.Drawing.Size(165, 214)
        Me.Lst_SF_3_ThdFld.TabIndex = 36
        '
        'Lst_SF_3_SecFld
        '
        Me.Lst_SF_3_SecFld.CheckOnClick = True
        Me.Lst_SF_3_SecFld.FormattingEnabled = True
        Me.Lst_SF_3_SecFld.Location = New System.Drawing.Point(222, 58)
        Me.Lst_SF_3_SecFld.Name = "Lst_SF_3_SecFld"
        Me.Lst_SF_3_SecFld.Size = New System.Drawing.Size(165, 214)
        Me.Lst_SF_3_SecFld.TabIndex = 35
        '
        'Lst_SF_3_PriFld
        '
        Me.Lst_SF_3_PriFld.CheckOnClick = True
        Me.Lst_SF_3_PriFld.FormattingEnabled = True
        Me.Lst_SF_3_PriFld.Location = New System.Drawing.Point(36, 57)
        Me.Lst_SF_3_PriFld.Name = "Lst_SF_3_PriFld"
        Me.Lst_SF_3_PriFld.Size = New System.Drawing.Size(165, 214)
        Me.Lst_SF_3_PriFld.TabIndex = 34
        '
        'Lst_SF_3_ThdFld_SelectAll
        '
        Me.Lst_SF_3_ThdFld_SelectAll.AutoSize = True
        Me.Lst_SF_3_ThdFld_SelectAll.Location = New System.Drawing.Point(407, 278)
        Me.Lst_SF_3_ThdFld_SelectAll.Name = "Lst_SF_3_ThdFld_SelectAll"
        Me.Lst_SF_3_ThdFld_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Lst_SF_3_ThdFld_SelectAll.TabIndex = 33
        Me.Lst_SF_3_ThdFld_SelectAll.Text = "Select All"
        Me.Lst_SF_3_ThdFld_SelectAll.UseVisualStyleBackColor = True
        '
        'Lst_SF_3_SecFld_SelectAll
        '
        Me.Lst_SF_3_SecFld_SelectAll.AutoSize = True
        Me.Lst_SF_3_SecFld_SelectAll.Location = New System.Drawing.Point(222, 278)
        Me.Lst_SF_3_SecFld_SelectAll.Name = "Lst_SF_3_SecFld_SelectAll"
        Me.Lst_SF_3_SecFld_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Lst_SF_3_SecFld_SelectAll.TabIndex = 32
        Me.Lst_SF_3_SecFld_SelectAll.Text = "Select All"
        Me.Lst_SF_3_SecFld_SelectAll.UseVisualStyleBackColor = True
        '
        'Lst_SF_3_PriFld_SelectAll
        '
        Me.Lst_SF_3_PriFld_SelectAll.AutoSize = True
        Me.Lst_SF_3_PriFld_SelectAll.Location = New System.Drawing.Point(36, 277)
        Me.Lst_SF_3_PriFld_SelectAll.Name = "Lst_SF_3_PriFld_SelectAll"
        Me.Lst_SF_3_PriFld_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Lst_SF_3_PriFld_SelectAll.TabIndex = 31
        Me.Lst_SF_3_PriFld_SelectAll.Text = "Select All"
        Me.Lst_SF_3_PriFld_SelectAll.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(33, 29)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(66, 13)
        Me.Label13.TabIndex = 23
        Me.Label13.Text = "Pri&mary File :"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(219, 29)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(69, 13)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "Se&cond File :"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(404, 29)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 13)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "Thi&rd File :"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(546, 3)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(74, 36)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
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
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 433)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(623, 42)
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
        Me.cmdOK.Location = New System.Drawing.Point(466, 3)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(74, 36)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "O&K"
        Me.cmdOK.UseVisualStyleBackColor = True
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
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(629, 478)
        Me.TableLayoutPanel1.TabIndex = 10
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Input)
        Me.TabControl1.Controls.Add(Me.TabPage1)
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
        Me.TabControl1.Size = New System.Drawing.Size(623, 424)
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
        Me.Input.Size = New System.Drawing.Size(615, 393)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'GrpBoxAnalysisClassifyAccumulateDummy
        '
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Grp_DisplayOptions)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.GroupBox2)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Grb_SelectLocation)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.GroupBox1)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Grp_Result_Options)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Grp_LinkAnalysis_3WayMatching)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.Grp_LinkAnalysis_Gr)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Location = New System.Drawing.Point(3, 3)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Name = "GrpBoxAnalysisClassifyAccumulateDummy"
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Size = New System.Drawing.Size(609, 387)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.TabIndex = 2
        Me.GrpBoxAnalysisClassifyAccumulateDummy.TabStop = False
        '
        'Grp_DisplayOptions
        '
        Me.Grp_DisplayOptions.Controls.Add(Me.Label6)
        Me.Grp_DisplayOptions.Controls.Add(Me.Rb_Horizontal)
        Me.Grp_DisplayOptions.Controls.Add(Me.Rb_Columnar)
        Me.Grp_DisplayOptions.Location = New System.Drawing.Point(3, 234)
        Me.Grp_DisplayOptions.Name = "Grp_DisplayOptions"
        Me.Grp_DisplayOptions.Size = New System.Drawing.Size(602, 50)
        Me.Grp_DisplayOptions.TabIndex = 39
        Me.Grp_DisplayOptions.TabStop = False
        Me.Grp_DisplayOptions.Text = "Display Options :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(40, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 80
        Me.Label6.Text = "STEP 4:"
        '
        'Rb_Horizontal
        '
        Me.Rb_Horizontal.AutoSize = True
        Me.Rb_Horizontal.Checked = True
        Me.Rb_Horizontal.Location = New System.Drawing.Point(107, 21)
        Me.Rb_Horizontal.Name = "Rb_Horizontal"
        Me.Rb_Horizontal.Size = New System.Drawing.Size(72, 17)
        Me.Rb_Horizontal.TabIndex = 1
        Me.Rb_Horizontal.TabStop = True
        Me.Rb_Horizontal.Text = "Horizontal"
        Me.Rb_Horizontal.UseVisualStyleBackColor = True
        '
        'Rb_Columnar
        '
        Me.Rb_Columnar.AutoSize = True
        Me.Rb_Columnar.Location = New System.Drawing.Point(273, 21)
        Me.Rb_Columnar.Name = "Rb_Columnar"
        Me.Rb_Columnar.Size = New System.Drawing.Size(69, 17)
        Me.Rb_Columnar.TabIndex = 0
        Me.Rb_Columnar.Text = "Columnar"
        Me.Rb_Columnar.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.Rb_Details)
        Me.GroupBox2.Controls.Add(Me.Rb_Summary)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 56)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(602, 65)
        Me.GroupBox2.TabIndex = 41
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Options :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(40, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 78
        Me.Label4.Text = "STEP 2:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.Cbo_AnalysisField)
        Me.GroupBox3.Controls.Add(Me.Cbo_Summary)
        Me.GroupBox3.Location = New System.Drawing.Point(322, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(280, 65)
        Me.GroupBox3.TabIndex = 44
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(11, 42)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(81, 13)
        Me.Label15.TabIndex = 46
        Me.Label15.Text = "Summary Field :"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(15, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(76, 13)
        Me.Label14.TabIndex = 45
        Me.Label14.Text = "Analysis Field :"
        '
        'Cbo_AnalysisField
        '
        Me.Cbo_AnalysisField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_AnalysisField.FormattingEnabled = True
        Me.Cbo_AnalysisField.Location = New System.Drawing.Point(102, 13)
        Me.Cbo_AnalysisField.Name = "Cbo_AnalysisField"
        Me.Cbo_AnalysisField.Size = New System.Drawing.Size(166, 21)
        Me.Cbo_AnalysisField.TabIndex = 44
        '
        'Cbo_Summary
        '
        Me.Cbo_Summary.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Summary.FormattingEnabled = True
        Me.Cbo_Summary.Location = New System.Drawing.Point(102, 39)
        Me.Cbo_Summary.Name = "Cbo_Summary"
        Me.Cbo_Summary.Size = New System.Drawing.Size(166, 21)
        Me.Cbo_Summary.TabIndex = 43
        '
        'Rb_Details
        '
        Me.Rb_Details.AutoSize = True
        Me.Rb_Details.Checked = True
        Me.Rb_Details.Location = New System.Drawing.Point(107, 13)
        Me.Rb_Details.Name = "Rb_Details"
        Me.Rb_Details.Size = New System.Drawing.Size(57, 17)
        Me.Rb_Details.TabIndex = 0
        Me.Rb_Details.TabStop = True
        Me.Rb_Details.Text = "Details"
        Me.Rb_Details.UseVisualStyleBackColor = True
        '
        'Rb_Summary
        '
        Me.Rb_Summary.AutoSize = True
        Me.Rb_Summary.Location = New System.Drawing.Point(228, 13)
        Me.Rb_Summary.Name = "Rb_Summary"
        Me.Rb_Summary.Size = New System.Drawing.Size(68, 17)
        Me.Rb_Summary.TabIndex = 1
        Me.Rb_Summary.Text = "Summary"
        Me.Rb_Summary.UseVisualStyleBackColor = True
        '
        'Grb_SelectLocation
        '
        Me.Grb_SelectLocation.Controls.Add(Me.DataGridView2)
        Me.Grb_SelectLocation.Controls.Add(Me.Txt_Selectedpath)
        Me.Grb_SelectLocation.Controls.Add(Me.Btn_Selectpath)
        Me.Grb_SelectLocation.Controls.Add(Me.Txt_TempName)
        Me.Grb_SelectLocation.Controls.Add(Me.Label3)
        Me.Grb_SelectLocation.Controls.Add(Me.Rb_ExistingWorkbook)
        Me.Grb_SelectLocation.Controls.Add(Me.Rb_NewWorkbook)
        Me.Grb_SelectLocation.Location = New System.Drawing.Point(3, 292)
        Me.Grb_SelectLocation.Name = "Grb_SelectLocation"
        Me.Grb_SelectLocation.Size = New System.Drawing.Size(603, 88)
        Me.Grb_SelectLocation.TabIndex = 40
        Me.Grb_SelectLocation.TabStop = False
        Me.Grb_SelectLocation.Text = "Display Results :"
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Location = New System.Drawing.Point(65, 50)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.Size = New System.Drawing.Size(37, 29)
        Me.DataGridView2.TabIndex = 49
        Me.DataGridView2.Visible = False
        '
        'Txt_Selectedpath
        '
        Me.Txt_Selectedpath.Location = New System.Drawing.Point(139, 35)
        Me.Txt_Selectedpath.Name = "Txt_Selectedpath"
        Me.Txt_Selectedpath.Size = New System.Drawing.Size(369, 20)
        Me.Txt_Selectedpath.TabIndex = 17
        Me.Txt_Selectedpath.Visible = False
        '
        'Btn_Selectpath
        '
        Me.Btn_Selectpath.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Selectpath.Location = New System.Drawing.Point(514, 35)
        Me.Btn_Selectpath.Name = "Btn_Selectpath"
        Me.Btn_Selectpath.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Selectpath.TabIndex = 16
        Me.Btn_Selectpath.Text = "Select path"
        Me.Btn_Selectpath.UseVisualStyleBackColor = True
        Me.Btn_Selectpath.Visible = False
        '
        'Txt_TempName
        '
        Me.Txt_TempName.Location = New System.Drawing.Point(235, 59)
        Me.Txt_TempName.Name = "Txt_TempName"
        Me.Txt_TempName.Size = New System.Drawing.Size(272, 20)
        Me.Txt_TempName.TabIndex = 14
        Me.Txt_TempName.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(136, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Workbook Name:"
        Me.Label3.Visible = False
        '
        'Rb_ExistingWorkbook
        '
        Me.Rb_ExistingWorkbook.AutoSize = True
        Me.Rb_ExistingWorkbook.Checked = True
        Me.Rb_ExistingWorkbook.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExistingWorkbook.Location = New System.Drawing.Point(107, 12)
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
        Me.Rb_NewWorkbook.Location = New System.Drawing.Point(273, 12)
        Me.Rb_NewWorkbook.Name = "Rb_NewWorkbook"
        Me.Rb_NewWorkbook.Size = New System.Drawing.Size(100, 17)
        Me.Rb_NewWorkbook.TabIndex = 9
        Me.Rb_NewWorkbook.Text = "New Workbook"
        Me.Rb_NewWorkbook.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Rb_GreaterThenThree)
        Me.GroupBox1.Controls.Add(Me.Rb_ThreeFiles)
        Me.GroupBox1.Controls.Add(Me.Rb_TwoFiles)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(602, 36)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Files :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(40, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 77
        Me.Label2.Text = "STEP 1:"
        '
        'Rb_GreaterThenThree
        '
        Me.Rb_GreaterThenThree.AutoSize = True
        Me.Rb_GreaterThenThree.Location = New System.Drawing.Point(351, 13)
        Me.Rb_GreaterThenThree.Name = "Rb_GreaterThenThree"
        Me.Rb_GreaterThenThree.Size = New System.Drawing.Size(62, 17)
        Me.Rb_GreaterThenThree.TabIndex = 2
        Me.Rb_GreaterThenThree.Text = "> Three"
        Me.Rb_GreaterThenThree.UseVisualStyleBackColor = True
        '
        'Rb_ThreeFiles
        '
        Me.Rb_ThreeFiles.AutoSize = True
        Me.Rb_ThreeFiles.Location = New System.Drawing.Point(228, 13)
        Me.Rb_ThreeFiles.Name = "Rb_ThreeFiles"
        Me.Rb_ThreeFiles.Size = New System.Drawing.Size(53, 17)
        Me.Rb_ThreeFiles.TabIndex = 1
        Me.Rb_ThreeFiles.Text = "Three"
        Me.Rb_ThreeFiles.UseVisualStyleBackColor = True
        '
        'Rb_TwoFiles
        '
        Me.Rb_TwoFiles.AutoSize = True
        Me.Rb_TwoFiles.Location = New System.Drawing.Point(107, 13)
        Me.Rb_TwoFiles.Name = "Rb_TwoFiles"
        Me.Rb_TwoFiles.Size = New System.Drawing.Size(46, 17)
        Me.Rb_TwoFiles.TabIndex = 0
        Me.Rb_TwoFiles.Text = "Two"
        Me.Rb_TwoFiles.UseVisualStyleBackColor = True
        '
        'Grp_Result_Options
        '
        Me.Grp_Result_Options.Controls.Add(Me.Label5)
        Me.Grp_Result_Options.Controls.Add(Me.Chk_All_In_PrimarySecondary)
        Me.Grp_Result_Options.Controls.Add(Me.Chk_Consolidated)
        Me.Grp_Result_Options.Controls.Add(Me.Chk_Avl_Sec_NotIn_Pri)
        Me.Grp_Result_Options.Controls.Add(Me.Chk_Avl_Pri_NotIn_Sec)
        Me.Grp_Result_Options.Controls.Add(Me.Chk_Only_In_Secondary)
        Me.Grp_Result_Options.Controls.Add(Me.Chk_Only_In_Primary)
        Me.Grp_Result_Options.Controls.Add(Me.Chk_SelectAll)
        Me.Grp_Result_Options.Controls.Add(Me.Chk_FullyMatched)
        Me.Grp_Result_Options.Location = New System.Drawing.Point(4, 129)
        Me.Grp_Result_Options.Name = "Grp_Result_Options"
        Me.Grp_Result_Options.Size = New System.Drawing.Size(603, 97)
        Me.Grp_Result_Options.TabIndex = 38
        Me.Grp_Result_Options.TabStop = False
        Me.Grp_Result_Options.Text = "Result Options :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(39, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 79
        Me.Label5.Text = "STEP 3:"
        '
        'Chk_All_In_PrimarySecondary
        '
        Me.Chk_All_In_PrimarySecondary.AutoSize = True
        Me.Chk_All_In_PrimarySecondary.Location = New System.Drawing.Point(237, 67)
        Me.Chk_All_In_PrimarySecondary.Name = "Chk_All_In_PrimarySecondary"
        Me.Chk_All_In_PrimarySecondary.Size = New System.Drawing.Size(149, 17)
        Me.Chk_All_In_PrimarySecondary.TabIndex = 12
        Me.Chk_All_In_PrimarySecondary.Text = "All In Primary && Secondary"
        Me.Chk_All_In_PrimarySecondary.UseVisualStyleBackColor = True
        '
        'Chk_Consolidated
        '
        Me.Chk_Consolidated.AutoSize = True
        Me.Chk_Consolidated.Location = New System.Drawing.Point(480, 17)
        Me.Chk_Consolidated.Name = "Chk_Consolidated"
        Me.Chk_Consolidated.Size = New System.Drawing.Size(87, 17)
        Me.Chk_Consolidated.TabIndex = 11
        Me.Chk_Consolidated.Text = "Consolidated"
        Me.Chk_Consolidated.UseVisualStyleBackColor = True
        Me.Chk_Consolidated.Visible = False
        '
        'Chk_Avl_Sec_NotIn_Pri
        '
        Me.Chk_Avl_Sec_NotIn_Pri.AutoSize = True
        Me.Chk_Avl_Sec_NotIn_Pri.Location = New System.Drawing.Point(237, 42)
        Me.Chk_Avl_Sec_NotIn_Pri.Name = "Chk_Avl_Sec_NotIn_Pri"
        Me.Chk_Avl_Sec_NotIn_Pri.Size = New System.Drawing.Size(211, 17)
        Me.Chk_Avl_Sec_NotIn_Pri.TabIndex = 10
        Me.Chk_Avl_Sec_NotIn_Pri.Text = "Available in Secondary && Not in Primary"
        Me.Chk_Avl_Sec_NotIn_Pri.UseVisualStyleBackColor = True
        '
        'Chk_Avl_Pri_NotIn_Sec
        '
        Me.Chk_Avl_Pri_NotIn_Sec.AutoSize = True
        Me.Chk_Avl_Pri_NotIn_Sec.Location = New System.Drawing.Point(237, 17)
        Me.Chk_Avl_Pri_NotIn_Sec.Name = "Chk_Avl_Pri_NotIn_Sec"
        Me.Chk_Avl_Pri_NotIn_Sec.Size = New System.Drawing.Size(211, 17)
        Me.Chk_Avl_Pri_NotIn_Sec.TabIndex = 9
        Me.Chk_Avl_Pri_NotIn_Sec.Text = "Available in Primary && Not in Secondary"
        Me.Chk_Avl_Pri_NotIn_Sec.UseVisualStyleBackColor = True
        '
        'Chk_Only_In_Secondary
        '
        Me.Chk_Only_In_Secondary.AutoSize = True
        Me.Chk_Only_In_Secondary.Location = New System.Drawing.Point(107, 67)
        Me.Chk_Only_In_Secondary.Name = "Chk_Only_In_Secondary"
        Me.Chk_Only_In_Secondary.Size = New System.Drawing.Size(113, 17)
        Me.Chk_Only_In_Secondary.TabIndex = 8
        Me.Chk_Only_In_Secondary.Text = "Only In Secondary"
        Me.Chk_Only_In_Secondary.UseVisualStyleBackColor = True
        '
        'Chk_Only_In_Primary
        '
        Me.Chk_Only_In_Primary.AutoSize = True
        Me.Chk_Only_In_Primary.Location = New System.Drawing.Point(107, 42)
        Me.Chk_Only_In_Primary.Name = "Chk_Only_In_Primary"
        Me.Chk_Only_In_Primary.Size = New System.Drawing.Size(96, 17)
        Me.Chk_Only_In_Primary.TabIndex = 7
        Me.Chk_Only_In_Primary.Text = "Only In Primary"
        Me.Chk_Only_In_Primary.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(456, 67)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 6
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_FullyMatched
        '
        Me.Chk_FullyMatched.AutoSize = True
        Me.Chk_FullyMatched.Location = New System.Drawing.Point(107, 17)
        Me.Chk_FullyMatched.Name = "Chk_FullyMatched"
        Me.Chk_FullyMatched.Size = New System.Drawing.Size(92, 17)
        Me.Chk_FullyMatched.TabIndex = 2
        Me.Chk_FullyMatched.Text = "Fully Matched"
        Me.Chk_FullyMatched.UseVisualStyleBackColor = True
        '
        'Grp_LinkAnalysis_3WayMatching
        '
        Me.Grp_LinkAnalysis_3WayMatching.Controls.Add(Me.Chk_AllInBoth)
        Me.Grp_LinkAnalysis_3WayMatching.Controls.Add(Me.Chk_3_SelectAll)
        Me.Grp_LinkAnalysis_3WayMatching.Controls.Add(Me.Chk_AllInPrimary)
        Me.Grp_LinkAnalysis_3WayMatching.Controls.Add(Me.Chk_OnlyInPrimary)
        Me.Grp_LinkAnalysis_3WayMatching.Controls.Add(Me.Chk_OnlyInSecondary)
        Me.Grp_LinkAnalysis_3WayMatching.Controls.Add(Me.Chk_MatchBothTable)
        Me.Grp_LinkAnalysis_3WayMatching.Controls.Add(Me.Chk_UnmatchBothTable)
        Me.Grp_LinkAnalysis_3WayMatching.Location = New System.Drawing.Point(4, 129)
        Me.Grp_LinkAnalysis_3WayMatching.Name = "Grp_LinkAnalysis_3WayMatching"
        Me.Grp_LinkAnalysis_3WayMatching.Size = New System.Drawing.Size(603, 97)
        Me.Grp_LinkAnalysis_3WayMatching.TabIndex = 42
        Me.Grp_LinkAnalysis_3WayMatching.TabStop = False
        Me.Grp_LinkAnalysis_3WayMatching.Text = "Result Options :"
        '
        'Chk_AllInBoth
        '
        Me.Chk_AllInBoth.AutoSize = True
        Me.Chk_AllInBoth.Location = New System.Drawing.Point(318, 67)
        Me.Chk_AllInBoth.Name = "Chk_AllInBoth"
        Me.Chk_AllInBoth.Size = New System.Drawing.Size(145, 17)
        Me.Chk_AllInBoth.TabIndex = 48
        Me.Chk_AllInBoth.Text = "All records from all sheets"
        Me.Chk_AllInBoth.UseVisualStyleBackColor = True
        '
        'Chk_3_SelectAll
        '
        Me.Chk_3_SelectAll.AutoSize = True
        Me.Chk_3_SelectAll.Location = New System.Drawing.Point(527, 67)
        Me.Chk_3_SelectAll.Name = "Chk_3_SelectAll"
        Me.Chk_3_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_3_SelectAll.TabIndex = 6
        Me.Chk_3_SelectAll.Text = "Select All"
        Me.Chk_3_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_AllInPrimary
        '
        Me.Chk_AllInPrimary.AutoSize = True
        Me.Chk_AllInPrimary.Location = New System.Drawing.Point(318, 42)
        Me.Chk_AllInPrimary.Name = "Chk_AllInPrimary"
        Me.Chk_AllInPrimary.Size = New System.Drawing.Size(146, 17)
        Me.Chk_AllInPrimary.TabIndex = 47
        Me.Chk_AllInPrimary.Text = "All records from first sheet"
        Me.Chk_AllInPrimary.UseVisualStyleBackColor = True
        '
        'Chk_OnlyInPrimary
        '
        Me.Chk_OnlyInPrimary.AutoSize = True
        Me.Chk_OnlyInPrimary.Location = New System.Drawing.Point(31, 67)
        Me.Chk_OnlyInPrimary.Name = "Chk_OnlyInPrimary"
        Me.Chk_OnlyInPrimary.Size = New System.Drawing.Size(260, 17)
        Me.Chk_OnlyInPrimary.TabIndex = 45
        Me.Chk_OnlyInPrimary.Text = "Records in first sheet not available in other sheets"
        Me.Chk_OnlyInPrimary.UseVisualStyleBackColor = True
        '
        'Chk_OnlyInSecondary
        '
        Me.Chk_OnlyInSecondary.AutoSize = True
        Me.Chk_OnlyInSecondary.Location = New System.Drawing.Point(318, 17)
        Me.Chk_OnlyInSecondary.Name = "Chk_OnlyInSecondary"
        Me.Chk_OnlyInSecondary.Size = New System.Drawing.Size(279, 17)
        Me.Chk_OnlyInSecondary.TabIndex = 46
        Me.Chk_OnlyInSecondary.Text = "Records in second sheet not available in other sheets"
        Me.Chk_OnlyInSecondary.UseVisualStyleBackColor = True
        '
        'Chk_MatchBothTable
        '
        Me.Chk_MatchBothTable.AutoSize = True
        Me.Chk_MatchBothTable.Location = New System.Drawing.Point(31, 17)
        Me.Chk_MatchBothTable.Name = "Chk_MatchBothTable"
        Me.Chk_MatchBothTable.Size = New System.Drawing.Size(176, 17)
        Me.Chk_MatchBothTable.TabIndex = 43
        Me.Chk_MatchBothTable.Text = "Matched records from all sheets"
        Me.Chk_MatchBothTable.UseVisualStyleBackColor = True
        '
        'Chk_UnmatchBothTable
        '
        Me.Chk_UnmatchBothTable.AutoSize = True
        Me.Chk_UnmatchBothTable.Location = New System.Drawing.Point(31, 42)
        Me.Chk_UnmatchBothTable.Name = "Chk_UnmatchBothTable"
        Me.Chk_UnmatchBothTable.Size = New System.Drawing.Size(189, 17)
        Me.Chk_UnmatchBothTable.TabIndex = 44
        Me.Chk_UnmatchBothTable.Text = "Unmatched records from all sheets"
        Me.Chk_UnmatchBothTable.UseVisualStyleBackColor = True
        '
        'Grp_LinkAnalysis_Gr
        '
        Me.Grp_LinkAnalysis_Gr.Controls.Add(Me.Chk_Consolidated1)
        Me.Grp_LinkAnalysis_Gr.Controls.Add(Me.Chk_LA_SelectAll)
        Me.Grp_LinkAnalysis_Gr.Controls.Add(Me.Chk_PartiallyMatched1)
        Me.Grp_LinkAnalysis_Gr.Controls.Add(Me.Chk_FullyMatched1)
        Me.Grp_LinkAnalysis_Gr.Controls.Add(Me.Chk_NotMatched1)
        Me.Grp_LinkAnalysis_Gr.Location = New System.Drawing.Point(4, 129)
        Me.Grp_LinkAnalysis_Gr.Name = "Grp_LinkAnalysis_Gr"
        Me.Grp_LinkAnalysis_Gr.Size = New System.Drawing.Size(603, 97)
        Me.Grp_LinkAnalysis_Gr.TabIndex = 43
        Me.Grp_LinkAnalysis_Gr.TabStop = False
        Me.Grp_LinkAnalysis_Gr.Text = "Result Options :"
        '
        'Chk_Consolidated1
        '
        Me.Chk_Consolidated1.AutoSize = True
        Me.Chk_Consolidated1.Location = New System.Drawing.Point(252, 44)
        Me.Chk_Consolidated1.Name = "Chk_Consolidated1"
        Me.Chk_Consolidated1.Size = New System.Drawing.Size(87, 17)
        Me.Chk_Consolidated1.TabIndex = 11
        Me.Chk_Consolidated1.Text = "Consolidated"
        Me.Chk_Consolidated1.UseVisualStyleBackColor = True
        '
        'Chk_LA_SelectAll
        '
        Me.Chk_LA_SelectAll.AutoSize = True
        Me.Chk_LA_SelectAll.Location = New System.Drawing.Point(107, 69)
        Me.Chk_LA_SelectAll.Name = "Chk_LA_SelectAll"
        Me.Chk_LA_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_LA_SelectAll.TabIndex = 6
        Me.Chk_LA_SelectAll.Text = "Select All"
        Me.Chk_LA_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_PartiallyMatched1
        '
        Me.Chk_PartiallyMatched1.AutoSize = True
        Me.Chk_PartiallyMatched1.Location = New System.Drawing.Point(252, 17)
        Me.Chk_PartiallyMatched1.Name = "Chk_PartiallyMatched1"
        Me.Chk_PartiallyMatched1.Size = New System.Drawing.Size(107, 17)
        Me.Chk_PartiallyMatched1.TabIndex = 4
        Me.Chk_PartiallyMatched1.Text = "Partially Matched"
        Me.Chk_PartiallyMatched1.UseVisualStyleBackColor = True
        '
        'Chk_FullyMatched1
        '
        Me.Chk_FullyMatched1.AutoSize = True
        Me.Chk_FullyMatched1.Location = New System.Drawing.Point(107, 17)
        Me.Chk_FullyMatched1.Name = "Chk_FullyMatched1"
        Me.Chk_FullyMatched1.Size = New System.Drawing.Size(92, 17)
        Me.Chk_FullyMatched1.TabIndex = 2
        Me.Chk_FullyMatched1.Text = "Fully Matched"
        Me.Chk_FullyMatched1.UseVisualStyleBackColor = True
        '
        'Chk_NotMatched1
        '
        Me.Chk_NotMatched1.AutoSize = True
        Me.Chk_NotMatched1.Location = New System.Drawing.Point(107, 44)
        Me.Chk_NotMatched1.Name = "Chk_NotMatched1"
        Me.Chk_NotMatched1.Size = New System.Drawing.Size(88, 17)
        Me.Chk_NotMatched1.TabIndex = 3
        Me.Chk_NotMatched1.Text = "Not Matched"
        Me.Chk_NotMatched1.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Frm_Link_Analysis_New
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(629, 478)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Link_Analysis_New"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Multiple Join"
        Me.TabPage1.ResumeLayout(False)
        Me.Grp_SF_TwoFiles.ResumeLayout(False)
        Me.Grp_SF_TwoFiles.PerformLayout()
        Me.Grp_SF_ThreeFiles.ResumeLayout(False)
        Me.Grp_SF_ThreeFiles.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.ResumeLayout(False)
        Me.Grp_DisplayOptions.ResumeLayout(False)
        Me.Grp_DisplayOptions.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Grb_SelectLocation.ResumeLayout(False)
        Me.Grb_SelectLocation.PerformLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Grp_Result_Options.ResumeLayout(False)
        Me.Grp_Result_Options.PerformLayout()
        Me.Grp_LinkAnalysis_3WayMatching.ResumeLayout(False)
        Me.Grp_LinkAnalysis_3WayMatching.PerformLayout()
        Me.Grp_LinkAnalysis_Gr.ResumeLayout(False)
        Me.Grp_LinkAnalysis_Gr.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
