Partial Class Frm_CompareFiles
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_CompareFiles))
        Me.Tab_Main = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.GrpBoxCompareFiles = New System.Windows.Forms.GroupBox()
        Me.Chk_ResultOptions_1 = New System.Windows.Forms.RadioButton()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Chk_ResultOptions = New System.Windows.Forms.CheckBox()
        Me.Opt_Sum = New System.Windows.Forms.RadioButton()
        Me.Opt_Count = New System.Windows.Forms.RadioButton()
        Me.Opt_Both = New System.Windows.Forms.RadioButton()
        Me.Lbl_CompareOptions = New System.Windows.Forms.Label()
        Me.Grp_SecShTotFld = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectAllSecondary = New System.Windows.Forms.CheckBox()
        Me.CheckedListBox2 = New System.Windows.Forms.CheckedListBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Grp_PriShTotFld = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectAllPrimary = New System.Windows.Forms.CheckBox()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CboGroupBy = New System.Windows.Forms.ComboBox()
        Me.Lbl_GrpFldToCompare = New System.Windows.Forms.Label()
        Me.lblSecondaryFields = New System.Windows.Forms.Label()
        Me.cboSecondarySheet = New System.Windows.Forms.ComboBox()
        Me.cboPrimarySheet = New System.Windows.Forms.ComboBox()
        Me.lblPrimaryFile = New System.Windows.Forms.Label()
        Me.Multiple = New System.Windows.Forms.TabPage()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Mul_Grp_SecShTotFld = New System.Windows.Forms.GroupBox()
        Me.Chk_MulSelectAllSec = New System.Windows.Forms.CheckBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Mul_Chlb_SecFld = New System.Windows.Forms.CheckedListBox()
        Me.Mul_Grp_PriShTotFld = New System.Windows.Forms.GroupBox()
        Me.Chk_MulSelectAllPri = New System.Windows.Forms.CheckBox()
        Me.Mul_Chlb_PriFld = New System.Windows.Forms.CheckedListBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Chlb_MultipleWorkbook = New System.Windows.Forms.ComboBox()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Cbo_ActWorkbook = New System.Windows.Forms.ComboBox()
        Me.Chlb_MultipleWorkbook1 = New System.Windows.Forms.CheckedListBox()
        Me.Mul_lstSelFlds = New System.Windows.Forms.ListBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Mul_CboGroupBy = New System.Windows.Forms.ComboBox()
        Me.Mul_cboSecondarySheet = New System.Windows.Forms.ComboBox()
        Me.Mul_cboPrimarySheet = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Mul_Opt_Sum = New System.Windows.Forms.RadioButton()
        Me.Mul_Opt_Count = New System.Windows.Forms.RadioButton()
        Me.Mul_Opt_Both = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Difference = New System.Windows.Forms.TabPage()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GrpBoxSelectMatchingFields = New System.Windows.Forms.GroupBox()
        Me.Chk_PercDiff_Primary = New System.Windows.Forms.CheckBox()
        Me.Chk_PercDiff_Secondary = New System.Windows.Forms.CheckBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.lstDifferenceFlds = New System.Windows.Forms.ListBox()
        Me.Btn_Difference = New System.Windows.Forms.Button()
        Me.Lbl_Sec_TotFld = New System.Windows.Forms.Label()
        Me.Lbl_PriTotFld = New System.Windows.Forms.Label()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.lbl_SelDiffFld = New System.Windows.Forms.Label()
        Me.GroupBy = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.SelectFlds = New System.Windows.Forms.TabPage()
        Me.Chk_SecondaryShtFlds = New System.Windows.Forms.CheckedListBox()
        Me.Chk_PrimaryShtFlds = New System.Windows.Forms.CheckedListBox()
        Me.Chk_SelectAllSecondaryFlds = New System.Windows.Forms.CheckBox()
        Me.Chk_SelectAllPrimaryFlds = New System.Windows.Forms.CheckBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Condition = New System.Windows.Forms.TabPage()
        Me.GrpBoxAnalysisClassifyConditionRngedummy = New System.Windows.Forms.GroupBox()
        Me.GrpBoxRangeDummy = New System.Windows.Forms.GroupBox()
        Me.txtTo = New System.Windows.Forms.NumericUpDown()
        Me.txtFrom = New System.Windows.Forms.NumericUpDown()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.OptRange = New System.Windows.Forms.RadioButton()
        Me.OptAll = New System.Windows.Forms.RadioButton()
        Me.GrpBoxConditionDummy = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblEnterQuery = New System.Windows.Forms.Label()
        Me.txtCondition = New System.Windows.Forms.TextBox()
        Me.CmdFX = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Tab_Main.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GrpBoxCompareFiles.SuspendLayout()
        Me.Grp_SecShTotFld.SuspendLayout()
        Me.Grp_PriShTotFld.SuspendLayout()
        Me.Multiple.SuspendLayout()
        Me.Mul_Grp_SecShTotFld.SuspendLayout()
        Me.Mul_Grp_PriShTotFld.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Difference.SuspendLayout()
        Me.GrpBoxSelectMatchingFields.SuspendLayout()
        Me.GroupBy.SuspendLayout()
        Me.SelectFlds.SuspendLayout()
        Me.Condition.SuspendLayout()
        Me.GrpBoxAnalysisClassifyConditionRngedummy.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Tab_Main
        '
        Me.Tab_Main.Controls.Add(Me.Input)
        Me.Tab_Main.Controls.Add(Me.Multiple)
        Me.Tab_Main.Controls.Add(Me.Difference)
        Me.Tab_Main.Controls.Add(Me.GroupBy)
        Me.Tab_Main.Controls.Add(Me.SelectFlds)
        Me.Tab_Main.Controls.Add(Me.Condition)
        Me.Tab_Main.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        '
        '
        '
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
        Me.Tab_Main.Location = New System.Drawing.Point(4, 4)
        Me.Tab_Main.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Tab_Main.Name = "Tab_Main"
        Me.Tab_Main.SelectedIndex = 0
        Me.Tab_Main.Size = New System.Drawing.Size(708, 570)
        Me.Tab_Main.TabIndex = 5
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlCompareInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GrpBoxCompareFiles)
        Me.Input.Location = New System.Drawing.Point(4, 30)
        Me.Input.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Input.Size = New System.Drawing.Size(700, 536)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'GrpBoxCompareFiles
        '
        Me.GrpBoxCompareFiles.Controls.Add(Me.Chk_ResultOptions_1)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Label15)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Label18)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Label17)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Label14)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Label13)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Chk_ResultOptions)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Opt_Sum)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Opt_Count)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Opt_Both)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Lbl_CompareOptions)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Grp_SecShTotFld)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Grp_PriShTotFld)
        Me.GrpBoxCompareFiles.Controls.Add(Me.CboGroupBy)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Lbl_GrpFldToCompare)
        Me.GrpBoxCompareFiles.Controls.Add(Me.lblSecondaryFields)
        Me.GrpBoxCompareFiles.Controls.Add(Me.cboSecondarySheet)
        Me.GrpBoxCompareFiles.Controls.Add(Me.cboPrimarySheet)
        Me.GrpBoxCompareFiles.Controls.Add(Me.lblPrimaryFile)
        Me.GrpBoxCompareFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxCompareFiles.Location = New System.Drawing.Point(4, 4)
        Me.GrpBoxCompareFiles.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxCompareFiles.Name = "GrpBoxCompareFiles"
        Me.GrpBoxCompareFiles.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxCompareFiles.Size = New System.Drawing.Size(692, 528)
        Me.GrpBoxCompareFiles.TabIndex = 0
        Me.GrpBoxCompareFiles.TabStop = False
        '
        'Chk_ResultOptions_1
        '
        Me.Chk_ResultOptions_1.AutoSize = True
        Me.Chk_ResultOptions_1.Location = New System.Drawing.Point(8, 487)
        Me.Chk_ResultOptions_1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_ResultOptions_1.Name = "Chk_ResultOptions_1"
        Me.Chk_ResultOptions_1.Size = New System.Drawing.Size(122, 21)
        Me.Chk_ResultOptions_1.TabIndex = 50
        Me.Chk_ResultOptions_1.TabStop = True
        Me.Chk_ResultOptions_1.Text = "Result Options"
        Me.Chk_ResultOptions_1.UseVisualStyleBackColor = True
        Me.Chk_ResultOptions_1.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Blue
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(168, 490)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(98, 17)
        Me.Label15.TabIndex = 49
        Me.Label15.Text = "(CUSTOMIZE)"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.Blue
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(17, 26)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(60, 17)
        Me.Label18.TabIndex = 48
        Me.Label18.Text = "STEP 1:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.Blue
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(17, 114)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(60, 17)
        Me.Label17.TabIndex = 47
        Me.Label17.Text = "STEP 3:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(17, 68)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 17)
        Me.Label14.TabIndex = 44
        Me.Label14.Text = "STEP 2:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(17, 159)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(60, 17)
        Me.Label13.TabIndex = 43
        Me.Label13.Text = "STEP 4:"
        '
        'Chk_ResultOptions
        '
        Me.Chk_ResultOptions.AutoSize = True
        Me.Chk_ResultOptions.Location = New System.Drawing.Point(287, 490)
        Me.Chk_ResultOptions.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_ResultOptions.Name = "Chk_ResultOptions"
        Me.Chk_ResultOptions.Size = New System.Drawing.Size(123, 21)
        Me.Chk_ResultOptions.TabIndex = 30
        Me.Chk_ResultOptions.Text = "Result Options"
        Me.Chk_ResultOptions.UseVisualStyleBackColor = True
        '
        'Opt_Sum
        '
        Me.Opt_Sum.AutoSize = True
        Me.Opt_Sum.Location = New System.Drawing.Point(561, 23)
        Me.Opt_Sum.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Opt_Sum.Name = "Opt_Sum"
        Me.Opt_Sum.Size = New System.Drawing.Size(90, 21)
        Me.Opt_Sum.TabIndex = 29
        Me.Opt_Sum.Text = "Only Sum"
        Me.Opt_Sum.UseVisualStyleBackColor = True
        Me.Opt_Sum.Visible = False
        '
        'Opt_Count
        '
        Me.Opt_Count.AutoSize = True
        Me.Opt_Count.Location = New System.Drawing.Point(447, 23)
        Me.Opt_Count.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Opt_Count.Name = "Opt_Count"
        Me.Opt_Count.Size = New System.Drawing.Size(99, 21)
        Me.Opt_Count.TabIndex = 28
        Me.Opt_Count.Text = "Only Count"
        Me.Opt_Count.UseVisualStyleBackColor = True
        '
        'Opt_Both
        '
        Me.Opt_Both.AutoSize = True
        Me.Opt_Both.Checked = True
        Me.Opt_Both.Location = New System.Drawing.Point(287, 23)
        Me.Opt_Both.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Opt_Both.Name = "Opt_Both"
        Me.Opt_Both.Size = New System.Drawing.Size(144, 21)
        Me.Opt_Both.TabIndex = 27
        Me.Opt_Both.TabStop = True
        Me.Opt_Both.Text = "Both Count && Sum"
        Me.Opt_Both.UseVisualStyleBackColor = True
        '
        'Lbl_CompareOptions
        '
        Me.Lbl_CompareOptions.AutoSize = True
        Me.Lbl_CompareOptions.Location = New System.Drawing.Point(100, 26)
        Me.Lbl_CompareOptions.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_CompareOptions.Name = "Lbl_CompareOptions"
        Me.Lbl_CompareOptions.Size = New System.Drawing.Size(169, 17)
        Me.Lbl_CompareOptions.TabIndex = 26
        Me.Lbl_CompareOptions.Text = "Select Compare Options :"
        '
        'Grp_SecShTotFld
        '
        Me.Grp_SecShTotFld.Controls.Add(Me.Chk_SelectAllSecondary)
        Me.Grp_SecShTotFld.Controls.Add(Me.CheckedListBox2)
        Me.Grp_SecShTotFld.Controls.Add(Me.Label16)
        Me.Grp_SecShTotFld.Location = New System.Drawing.Point(347, 203)
        Me.Grp_SecShTotFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_SecShTotFld.Name = "Grp_SecShTotFld"
        Me.Grp_SecShTotFld.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_SecShTotFld.Size = New System.Drawing.Size(332, 274)
        Me.Grp_SecShTotFld.TabIndex = 25
        Me.Grp_SecShTotFld.TabStop = False
        Me.Grp_SecShTotFld.Text = "Select Secondary Sheet Total Fields :"
        '
        'Chk_SelectAllSecondary
        '
        Me.Chk_SelectAllSecondary.AutoSize = True
        Me.Chk_SelectAllSecondary.Location = New System.Drawing.Point(36, 246)
        Me.Chk_SelectAllSecondary.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_SelectAllSecondary.Name = "Chk_SelectAllSecondary"
        Me.Chk_SelectAllSecondary.Size = New System.Drawing.Size(88, 21)
        Me.Chk_SelectAllSecondary.TabIndex = 47
        Me.Chk_SelectAllSecondary.Text = "Select All"
        Me.Chk_SelectAllSecondary.UseVisualStyleBackColor = True
        Me.Chk_SelectAllSecondary.Visible = False
        '
        'CheckedListBox2
        '
        Me.CheckedListBox2.CheckOnClick = True
        Me.CheckedListBox2.FormattingEnabled = True
        Me.CheckedListBox2.Location = New System.Drawing.Point(36, 50)
        Me.CheckedListBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CheckedListBox2.Name = "CheckedListBox2"
        Me.CheckedListBox2.Size = New System.Drawing.Size(261, 174)
        Me.CheckedListBox2.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Blue
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(32, 23)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(60, 17)
        Me.Label16.TabIndex = 46
        Me.Label16.Text = "STEP 6:"
        '
        'Grp_PriShTotFld
        '
        Me.Grp_PriShTotFld.Controls.Add(Me.Chk_SelectAllPrimary)
        Me.Grp_PriShTotFld.Controls.Add(Me.CheckedListBox1)
        Me.Grp_PriShTotFld.Controls.Add(Me.Label12)
        Me.Grp_PriShTotFld.Location = New System.Drawing.Point(8, 203)
        Me.Grp_PriShTotFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_PriShTotFld.Name = "Grp_PriShTotFld"
        Me.Grp_PriShTotFld.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_PriShTotFld.Size = New System.Drawing.Size(332, 274)
        Me.Grp_PriShTotFld.TabIndex = 24
        Me.Grp_PriShTotFld.TabStop = False
        Me.Grp_PriShTotFld.Text = "Select Primary Sheet Total Fields :"
        '
        'Chk_SelectAllPrimary
        '
        Me.Chk_SelectAllPrimary.AutoSize = True
        Me.Chk_SelectAllPrimary.Location = New System.Drawing.Point(36, 246)
        Me.Chk_SelectAllPrimary.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_SelectAllPrimary.Name = "Chk_SelectAllPrimary"
        Me.Chk_SelectAllPrimary.Size = New System.Drawing.Size(88, 21)
        Me.Chk_SelectAllPrimary.TabIndex = 48
        Me.Chk_SelectAllPrimary.Text = "Select All"
        Me.Chk_SelectAllPrimary.UseVisualStyleBackColor = True
        Me.Chk_SelectAllPrimary.Visible = False
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Location = New System.Drawing.Point(36, 50)
        Me.CheckedListBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(261, 174)
        Me.CheckedListBox1.TabIndex = 0
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(32, 23)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(60, 17)
        Me.Label12.TabIndex = 42
        Me.Label12.Text = "STEP 5:"
        '
        'CboGroupBy
        '
        Me.CboGroupBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboGroupBy.FormattingEnabled = True
        Me.CboGroupBy.Location = New System.Drawing.Point(365, 155)
        Me.CboGroupBy.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CboGroupBy.Name = "CboGroupBy"
        Me.CboGroupBy.Size = New System.Drawing.Size(240, 24)
        Me.CboGroupBy.TabIndex = 23
        '
        'Lbl_GrpFldToCompare
        '
        Me.Lbl_GrpFldToCompare.AutoSize = True
        Me.Lbl_GrpFldToCompare.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_GrpFldToCompare.Location = New System.Drawing.Point(152, 159)
        Me.Lbl_GrpFldToCompare.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_GrpFldToCompare.Name = "Lbl_GrpFldToCompare"
        Me.Lbl_GrpFldToCompare.Size = New System.Drawing.Size(187, 17)
        Me.Lbl_GrpFldToCompare.TabIndex = 22
        Me.Lbl_GrpFldToCompare.Text = "Select  Column  to Compare:"
        '
        'lblSecondaryFields
        '
        Me.lblSecondaryFields.AutoSize = True
        Me.lblSecondaryFields.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSecondaryFields.Location = New System.Drawing.Point(85, 114)
        Me.lblSecondaryFields.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSecondaryFields.Name = "lblSecondaryFields"
        Me.lblSecondaryFields.Size = New System.Drawing.Size(253, 17)
        Me.lblSecondaryFields.TabIndex = 18
        Me.lblSecondaryFields.Text = "Select a Secondary Sheet to Compare:"
        '
        'cboSecondarySheet
        '
        Me.cboSecondarySheet.FormattingEnabled = True
        Me.cboSecondarySheet.Location = New System.Drawing.Point(365, 111)
        Me.cboSecondarySheet.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cboSecondarySheet.Name = "cboSecondarySheet"
        Me.cboSecondarySheet.Size = New System.Drawing.Size(240, 24)
        Me.cboSecondarySheet.TabIndex = 12
        '
        'cboPrimarySheet
        '
        Me.cboPrimarySheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrimarySheet.FormattingEnabled = True
        Me.cboPrimarySheet.Location = New System.Drawing.Point(365, 64)
        Me.cboPrimarySheet.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cboPrimarySheet.Name = "cboPrimarySheet"
        Me.cboPrimarySheet.Size = New System.Drawing.Size(239, 24)
        Me.cboPrimarySheet.TabIndex = 11
        '
        'lblPrimaryFile
        '
        Me.lblPrimaryFile.AutoSize = True
        Me.lblPrimaryFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrimaryFile.Location = New System.Drawing.Point(108, 68)
        Me.lblPrimaryFile.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPrimaryFile.Name = "lblPrimaryFile"
        Me.lblPrimaryFile.Size = New System.Drawing.Size(233, 17)
        Me.lblPrimaryFile.TabIndex = 10
        Me.lblPrimaryFile.Text = "Select a Primary Sheet to Compare:"
        '
        'Multiple
        '
        Me.Multiple.BackColor = System.Drawing.SystemColors.Control
        Me.Multiple.Controls.Add(Me.Label19)
        Me.Multiple.Controls.Add(Me.Label20)
        Me.Multiple.Controls.Add(Me.Label21)
        Me.Multiple.Controls.Add(Me.Label22)
        Me.Multiple.Controls.Add(Me.Label23)
        Me.Multiple.Controls.Add(Me.Label24)
        Me.Multiple.Controls.Add(Me.Mul_Grp_SecShTotFld)
        Me.Multiple.Controls.Add(Me.Mul_Grp_PriShTotFld)
        Me.Multiple.Controls.Add(Me.Chlb_MultipleWorkbook)
        Me.Multiple.Controls.Add(Me.DataGridView2)
        Me.Multiple.Controls.Add(Me.Label10)
        Me.Multiple.Controls.Add(Me.Cbo_ActWorkbook)
        Me.Multiple.Controls.Add(Me.Chlb_MultipleWorkbook1)
        Me.Multiple.Controls.Add(Me.Mul_lstSelFlds)
        Me.Multiple.Controls.Add(Me.Label6)
        Me.Multiple.Controls.Add(Me.Mul_CboGroupBy)
        Me.Multiple.Controls.Add(Me.Mul_cboSecondarySheet)
        Me.Multiple.Controls.Add(Me.Mul_cboPrimarySheet)
        Me.Multiple.Controls.Add(Me.Label5)
        Me.Multiple.Controls.Add(Me.Mul_Opt_Sum)
        Me.Multiple.Controls.Add(Me.Mul_Opt_Count)
        Me.Multiple.Controls.Add(Me.Mul_Opt_Both)
        Me.Multiple.Controls.Add(Me.Label4)
        Me.Multiple.Controls.Add(Me.Label3)
        Me.Multiple.Controls.Add(Me.Label2)
        Me.Multiple.Location = New System.Drawing.Point(4, 30)
        Me.Multiple.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Multiple.Name = "Multiple"
        Me.Multiple.Size = New System.Drawing.Size(700, 536)
        Me.Multiple.TabIndex = 4
        Me.Multiple.Text = "Addn. Workbook"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.Blue
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(7, 22)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(60, 17)
        Me.Label19.TabIndex = 110
        Me.Label19.Text = "STEP 1:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.Blue
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(7, 111)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(60, 17)
        Me.Label20.TabIndex = 109
        Me.Label20.Text = "STEP 3:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.Blue
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(7, 63)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(60, 17)
        Me.Label21.TabIndex = 106
        Me.Label21.Text = "STEP 2:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.Blue
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(7, 153)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(60, 17)
        Me.Label22.TabIndex = 105
        Me.Label22.Text = "STEP 4:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.Blue
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(7, 199)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(60, 17)
        Me.Label23.TabIndex = 104
        Me.Label23.Text = "STEP 5:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ForeColor = System.Drawing.Color.Blue
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(7, 249)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(60, 17)
        Me.Label24.TabIndex = 108
        Me.Label24.Text = "STEP 6:"
        '
        'Mul_Grp_SecShTotFld
        '
        Me.Mul_Grp_SecShTotFld.Controls.Add(Me.Chk_MulSelectAllSec)
        Me.Mul_Grp_SecShTotFld.Controls.Add(Me.Label26)
        Me.Mul_Grp_SecShTotFld.Controls.Add(Me.Mul_Chlb_SecFld)
        Me.Mul_Grp_SecShTotFld.Location = New System.Drawing.Point(363, 294)
        Me.Mul_Grp_SecShTotFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Mul_Grp_SecShTotFld.Name = "Mul_Grp_SecShTotFld"
        Me.Mul_Grp_SecShTotFld.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Mul_Grp_SecShTotFld.Size = New System.Drawing.Size(304, 228)
        Me.Mul_Grp_SecShTotFld.TabIndex = 103
        Me.Mul_Grp_SecShTotFld.TabStop = False
        Me.Mul_Grp_SecShTotFld.Text = "Select Secondary Sheet Total Fields :"
        '
        'Chk_MulSelectAllSec
        '
        Me.Chk_MulSelectAllSec.AutoSize = True
        Me.Chk_MulSelectAllSec.Location = New System.Drawing.Point(19, 201)
        Me.Chk_MulSelectAllSec.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_MulSelectAllSec.Name = "Chk_MulSelectAllSec"
        Me.Chk_MulSelectAllSec.Size = New System.Drawing.Size(88, 21)
        Me.Chk_MulSelectAllSec.TabIndex = 109
        Me.Chk_MulSelectAllSec.Text = "Select All"
        Me.Chk_MulSelectAllSec.UseVisualStyleBackColor = True
        Me.Chk_MulSelectAllSec.Visible = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ForeColor = System.Drawing.Color.Blue
        Me.Label26.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label26.Location = New System.Drawing.Point(15, 22)
        Me.Label26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(60, 17)
        Me.Label26.TabIndex = 108
        Me.Label26.Text = "STEP 8:"
        '
        'Mul_Chlb_SecFld
        '
        Me.Mul_Chlb_SecFld.CheckOnClick = True
        Me.Mul_Chlb_SecFld.FormattingEnabled = True
        Me.Mul_Chlb_SecFld.Location = New System.Drawing.Point(19, 44)
        Me.Mul_Chlb_SecFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Mul_Chlb_SecFld.Name = "Mul_Chlb_SecFld"
        Me.Mul_Chlb_SecFld.Size = New System.Drawing.Size(269, 140)
        Me.Mul_Chlb_SecFld.TabIndex = 94
        '
        'Mul_Grp_PriShTotFld
        '
        Me.Mul_Grp_PriShTotFld.Controls.Add(Me.Chk_MulSelectAllPri)
        Me.Mul_Grp_PriShTotFld.Controls.Add(Me.Mul_Chlb_PriFld)
        Me.Mul_Grp_PriShTotFld.Controls.Add(Me.Label25)
        Me.Mul_Grp_PriShTotFld.Location = New System.Drawing.Point(29, 294)
        Me.Mul_Grp_PriShTotFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Mul_Grp_PriShTotFld.Name = "Mul_Grp_PriShTotFld"
        Me.Mul_Grp_PriShTotFld.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Mul_Grp_PriShTotFld.Size = New System.Drawing.Size(304, 228)
        Me.Mul_Grp_PriShTotFld.TabIndex = 102
        Me.Mul_Grp_PriShTotFld.TabStop = False
        Me.Mul_Grp_PriShTotFld.Text = "Select Primary Sheet Total Fields :"
        '
        'Chk_MulSelectAllPri
        '
        Me.Chk_MulSelectAllPri.AutoSize = True
        Me.Chk_MulSelectAllPri.Location = New System.Drawing.Point(17, 201)
        Me.Chk_MulSelectAllPri.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_MulSelectAllPri.Name = "Chk_MulSelectAllPri"
        Me.Chk_MulSelectAllPri.Size = New System.Drawing.Size(88, 21)
        Me.Chk_MulSelectAllPri.TabIndex = 108
        Me.Chk_MulSelectAllPri.Text = "Select All"
        Me.Chk_MulSelectAllPri.UseVisualStyleBackColor = True
        Me.Chk_MulSelectAllPri.Visible = False
        '
        'Mul_Chlb_PriFld
        '
        Me.Mul_Chlb_PriFld.CheckOnClick = True
        Me.Mul_Chlb_PriFld.FormattingEnabled = True
        Me.Mul_Chlb_PriFld.Location = New System.Drawing.Point(17, 44)
        Me.Mul_Chlb_PriFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Mul_Chlb_PriFld.Name = "Mul_Chlb_PriFld"
        Me.Mul_Chlb_PriFld.Size = New System.Drawing.Size(269, 140)
        Me.Mul_Chlb_PriFld.TabIndex = 93
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ForeColor = System.Drawing.Color.Blue
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(13, 22)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(60, 17)
        Me.Label25.TabIndex = 107
        Me.Label25.Text = "STEP 7:"
        '
        'Chlb_MultipleWorkbook
        '
        Me.Chlb_MultipleWorkbook.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Chlb_MultipleWorkbook.FormattingEnabled = True
        Me.Chlb_MultipleWorkbook.Location = New System.Drawing.Point(367, 153)
        Me.Chlb_MultipleWorkbook.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chlb_MultipleWorkbook.Name = "Chlb_MultipleWorkbook"
        Me.Chlb_MultipleWorkbook.Size = New System.Drawing.Size(252, 24)
        Me.Chlb_MultipleWorkbook.TabIndex = 101
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AllowUserToOrderColumns = True
        Me.DataGridView2.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView2.Location = New System.Drawing.Point(627, 164)
        Me.DataGridView2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView2.Size = New System.Drawing.Size(53, 25)
        Me.DataGridView2.TabIndex = 100
        Me.DataGridView2.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(213, 63)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(122, 17)
        Me.Label10.TabIndex = 98
        Me.Label10.Text = "Active Workbook :"
        '
        'Cbo_ActWorkbook
        '
        Me.Cbo_ActWorkbook.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_ActWorkbook.FormattingEnabled = True
        Me.Cbo_ActWorkbook.Location = New System.Drawing.Point(367, 63)
        Me.Cbo_ActWorkbook.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Cbo_ActWorkbook.Name = "Cbo_ActWorkbook"
        Me.Cbo_ActWorkbook.Size = New System.Drawing.Size(252, 24)
        Me.Cbo_ActWorkbook.TabIndex = 99
        '
        'Chlb_MultipleWorkbook1
        '
        Me.Chlb_MultipleWorkbook1.CheckOnClick = True
        Me.Chlb_MultipleWorkbook1.FormattingEnabled = True
        Me.Chlb_MultipleWorkbook1.Location = New System.Drawing.Point(627, 107)
        Me.Chlb_MultipleWorkbook1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chlb_MultipleWorkbook1.Name = "Chlb_MultipleWorkbook1"
        Me.Chlb_MultipleWorkbook1.Size = New System.Drawing.Size(59, 21)
        Me.Chlb_MultipleWorkbook1.TabIndex = 89
        Me.Chlb_MultipleWorkbook1.Visible = False
        '
        'Mul_lstSelFlds
        '
        Me.Mul_lstSelFlds.FormattingEnabled = True
        Me.Mul_lstSelFlds.ItemHeight = 16
        Me.Mul_lstSelFlds.Location = New System.Drawing.Point(627, 135)
        Me.Mul_lstSelFlds.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Mul_lstSelFlds.Name = "Mul_lstSelFlds"
        Me.Mul_lstSelFlds.Size = New System.Drawing.Size(43, 20)
        Me.Mul_lstSelFlds.TabIndex = 97
        Me.Mul_lstSelFlds.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(171, 153)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(169, 17)
        Me.Label6.TabIndex = 88
        Me.Label6.Text = "List of Other Workbooks :"
        '
        'Mul_CboGroupBy
        '
        Me.Mul_CboGroupBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Mul_CboGroupBy.FormattingEnabled = True
        Me.Mul_CboGroupBy.Location = New System.Drawing.Point(367, 249)
        Me.Mul_CboGroupBy.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Mul_CboGroupBy.Name = "Mul_CboGroupBy"
        Me.Mul_CboGroupBy.Size = New System.Drawing.Size(251, 24)
        Me.Mul_CboGroupBy.TabIndex = 11
        '
        'Mul_cboSecondarySheet
        '
        Me.Mul_cboSecondarySheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Mul_cboSecondarySheet.FormattingEnabled = True
        Me.Mul_cboSecondarySheet.Location = New System.Drawing.Point(367, 199)
        Me.Mul_cboSecondarySheet.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Mul_cboSecondarySheet.Name = "Mul_cboSecondarySheet"
        Me.Mul_cboSecondarySheet.Size = New System.Drawing.Size(251, 24)
        Me.Mul_cboSecondarySheet.TabIndex = 10
        '
        'Mul_cboPrimarySheet
        '
        Me.Mul_cboPrimarySheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Mul_cboPrimarySheet.FormattingEnabled = True
        Me.Mul_cboPrimarySheet.Location = New System.Drawing.Point(367, 107)
        Me.Mul_cboPrimarySheet.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Mul_cboPrimarySheet.Name = "Mul_cboPrimarySheet"
        Me.Mul_cboPrimarySheet.Size = New System.Drawing.Size(251, 24)
        Me.Mul_cboPrimarySheet.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(161, 249)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(179, 17)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Select Column to Compare:"
        '
        'Mul_Opt_Sum
        '
        Me.Mul_Opt_Sum.AutoSize = True
        Me.Mul_Opt_Sum.Location = New System.Drawing.Point(596, 22)
        Me.Mul_Opt_Sum.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Mul_Opt_Sum.Name = "Mul_Opt_Sum"
        Me.Mul_Opt_Sum.Size = New System.Drawing.Size(90, 21)
        Me.Mul_Opt_Sum.TabIndex = 7
        Me.Mul_Opt_Sum.TabStop = True
        Me.Mul_Opt_Sum.Text = "Only Sum"
        Me.Mul_Opt_Sum.UseVisualStyleBackColor = True
        Me.Mul_Opt_Sum.Visible = False
        '
        'Mul_Opt_Count
        '
        Me.Mul_Opt_Count.AutoSize = True
        Me.Mul_Opt_Count.Location = New System.Drawing.Point(453, 22)
        Me.Mul_Opt_Count.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Mul_Opt_Count.Name = "Mul_Opt_Count"
        Me.Mul_Opt_Count.Size = New System.Drawing.Size(99, 21)
        Me.Mul_Opt_Count.TabIndex = 6
        Me.Mul_Opt_Count.Text = "Only Count"
        Me.Mul_Opt_Count.UseVisualStyleBackColor = True
        '
        'Mul_Opt_Both
        '
        Me.Mul_Opt_Both.AutoSize = True
        Me.Mul_Opt_Both.Checked = True
        Me.Mul_Opt_Both.Location = New System.Drawing.Point(272, 22)
        Me.Mul_Opt_Both.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Mul_Opt_Both.Name = "Mul_Opt_Both"
        Me.Mul_Opt_Both.Size = New System.Drawing.Size(144, 21)
        Me.Mul_Opt_Both.TabIndex = 5
        Me.Mul_Opt_Both.TabStop = True
        Me.Mul_Opt_Both.Text = "Both Count && Sum"
        Me.Mul_Opt_Both.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(83, 199)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(257, 17)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Select a Secondary Sheet to Compare :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(105, 111)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(237, 17)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Select a Primary Sheet to Compare :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(84, 22)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(169, 17)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Select Compare Options :"
        '
        'Difference
        '
        Me.Difference.BackColor = System.Drawing.SystemColors.Control
        Me.Difference.Controls.Add(Me.Label11)
        Me.Difference.Controls.Add(Me.Label9)
        Me.Difference.Controls.Add(Me.Label8)
        Me.Difference.Controls.Add(Me.GrpBoxSelectMatchingFields)
        Me.Difference.Controls.Add(Me.Btn_Difference)
        Me.Difference.Controls.Add(Me.Lbl_Sec_TotFld)
        Me.Difference.Controls.Add(Me.Lbl_PriTotFld)
        Me.Difference.Controls.Add(Me.ListBox2)
        Me.Difference.Controls.Add(Me.ListBox1)
        Me.Difference.Controls.Add(Me.lbl_SelDiffFld)
        Me.Difference.Location = New System.Drawing.Point(4, 30)
        Me.Difference.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Difference.Name = "Difference"
        Me.Difference.Size = New System.Drawing.Size(700, 536)
        Me.Difference.TabIndex = 1
        Me.Difference.Text = "Difference"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(425, 50)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 17)
        Me.Label11.TabIndex = 44
        Me.Label11.Text = "STEP 2:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(39, 50)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 17)
        Me.Label9.TabIndex = 43
        Me.Label9.Text = "STEP 1:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(316, 156)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 17)
        Me.Label8.TabIndex = 42
        Me.Label8.Text = "STEP 3:"
        '
        'GrpBoxSelectMatchingFields
        '
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.Chk_PercDiff_Primary)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.Chk_PercDiff_Secondary)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.btnRemove)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.lstDifferenceFlds)
        Me.GrpBoxSelectMatchingFields.Location = New System.Drawing.Point(39, 348)
        Me.GrpBoxSelectMatchingFields.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxSelectMatchingFields.Name = "GrpBoxSelectMatchingFields"
        Me.GrpBoxSelectMatchingFields.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxSelectMatchingFields.Size = New System.Drawing.Size(620, 167)
        Me.GrpBoxSelectMatchingFields.TabIndex = 18
        Me.GrpBoxSelectMatchingFields.TabStop = False
        Me.GrpBoxSelectMatchingFields.Text = "Selected difference Field(s):"
        '
        'Chk_PercDiff_Primary
        '
        Me.Chk_PercDiff_Primary.AutoSize = True
        Me.Chk_PercDiff_Primary.Location = New System.Drawing.Point(140, 112)
        Me.Chk_PercDiff_Primary.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_PercDiff_Primary.Name = "Chk_PercDiff_Primary"
        Me.Chk_PercDiff_Primary.Size = New System.Drawing.Size(296, 21)
        Me.Chk_PercDiff_Primary.TabIndex = 30
        Me.Chk_PercDiff_Primary.Text = "Display % Of Difference Based on Primary"
        Me.Chk_PercDiff_Primary.UseVisualStyleBackColor = True
        '
        'Chk_PercDiff_Secondary
        '
        Me.Chk_PercDiff_Secondary.AutoSize = True
        Me.Chk_PercDiff_Secondary.Location = New System.Drawing.Point(140, 139)
        Me.Chk_PercDiff_Secondary.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_PercDiff_Secondary.Name = "Chk_PercDiff_Secondary"
        Me.Chk_PercDiff_Secondary.Size = New System.Drawing.Size(316, 21)
        Me.Chk_PercDiff_Secondary.TabIndex = 31
        Me.Chk_PercDiff_Secondary.Text = "Display % Of Difference Based on Secondary"
        Me.Chk_PercDiff_Secondary.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRemove.Location = New System.Drawing.Point(16, 112)
        Me.btnRemove.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(97, 27)
        Me.btnRemove.TabIndex = 25
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'lstDifferenceFlds
        '
        Me.lstDifferenceFlds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDifferenceFlds.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lstDifferenceFlds.FormattingEnabled = True
        Me.lstDifferenceFlds.ItemHeight = 17
        Me.lstDifferenceFlds.Location = New System.Drawing.Point(16, 36)
        Me.lstDifferenceFlds.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lstDifferenceFlds.Name = "lstDifferenceFlds"
        Me.lstDifferenceFlds.Size = New System.Drawing.Size(499, 55)
        Me.lstDifferenceFlds.TabIndex = 1
        '
        'Btn_Difference
        '
        Me.Btn_Difference.Location = New System.Drawing.Point(277, 183)
        Me.Btn_Difference.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Difference.Name = "Btn_Difference"
        Me.Btn_Difference.Size = New System.Drawing.Size(144, 37)
        Me.Btn_Difference.TabIndex = 5
        Me.Btn_Difference.Text = "Difference"
        Me.Btn_Difference.UseVisualStyleBackColor = True
        '
        'Lbl_Sec_TotFld
        '
        Me.Lbl_Sec_TotFld.AutoSize = True
        Me.Lbl_Sec_TotFld.Location = New System.Drawing.Point(425, 85)
        Me.Lbl_Sec_TotFld.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_Sec_TotFld.Name = "Lbl_Sec_TotFld"
        Me.Lbl_Sec_TotFld.Size = New System.Drawing.Size(233, 17)
        Me.Lbl_Sec_TotFld.TabIndex = 4
        Me.Lbl_Sec_TotFld.Text = "Secondary sheet selected total field"
        '
        'Lbl_PriTotFld
        '
        Me.Lbl_PriTotFld.AutoSize = True
        Me.Lbl_PriTotFld.Location = New System.Drawing.Point(39, 85)
        Me.Lbl_PriTotFld.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_PriTotFld.Name = "Lbl_PriTotFld"
        Me.Lbl_PriTotFld.Size = New System.Drawing.Size(213, 17)
        Me.Lbl_PriTotFld.TabIndex = 3
        Me.Lbl_PriTotFld.Text = "Primary sheet selected total field"
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 16
        Me.ListBox2.Location = New System.Drawing.Point(429, 113)
        Me.ListBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(228, 196)
        Me.ListBox2.TabIndex = 2
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 16
        Me.ListBox1.Location = New System.Drawing.Point(39, 113)
        Me.ListBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(229, 196)
        Me.ListBox1.TabIndex = 1
        '
        'lbl_SelDiffFld
        '
        Me.lbl_SelDiffFld.AutoSize = True
        Me.lbl_SelDiffFld.Location = New System.Drawing.Point(23, 25)
        Me.lbl_SelDiffFld.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_SelDiffFld.Name = "lbl_SelDiffFld"
        Me.lbl_SelDiffFld.Size = New System.Drawing.Size(172, 17)
        Me.lbl_SelDiffFld.TabIndex = 0
        Me.lbl_SelDiffFld.Text = "Select the difference field:"
        '
        'GroupBy
        '
        Me.GroupBy.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBy.Controls.Add(Me.Label1)
        Me.GroupBy.Controls.Add(Me.lstGrpSelFlds)
        Me.GroupBy.Location = New System.Drawing.Point(4, 30)
        Me.GroupBy.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBy.Name = "GroupBy"
        Me.GroupBy.Size = New System.Drawing.Size(700, 536)
        Me.GroupBy.TabIndex = 2
        Me.GroupBy.Text = "Group By"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(37, 44)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(172, 17)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Selected Group By Fields:"
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.CausesValidation = False
        Me.lstGrpSelFlds.CheckOnClick = True
        Me.lstGrpSelFlds.FormattingEnabled = True
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(41, 86)
        Me.lstGrpSelFlds.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(453, 276)
        Me.lstGrpSelFlds.TabIndex = 39
        '
        'SelectFlds
        '
        Me.SelectFlds.BackColor = System.Drawing.SystemColors.Control
        Me.SelectFlds.Controls.Add(Me.Chk_SecondaryShtFlds)
        Me.SelectFlds.Controls.Add(Me.Chk_PrimaryShtFlds)
        Me.SelectFlds.Controls.Add(Me.Chk_SelectAllSecondaryFlds)
        Me.SelectFlds.Controls.Add(Me.Chk_SelectAllPrimaryFlds)
        Me.SelectFlds.Controls.Add(Me.Label27)
        Me.SelectFlds.Controls.Add(Me.Label28)
        Me.SelectFlds.Location = New System.Drawing.Point(4, 30)
        Me.SelectFlds.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SelectFlds.Name = "SelectFlds"
        Me.SelectFlds.Size = New System.Drawing.Size(700, 536)
        Me.SelectFlds.TabIndex = 5
        Me.SelectFlds.Text = "Add Fields"
        '
        'Chk_SecondaryShtFlds
        '
        Me.Chk_SecondaryShtFlds.CheckOnClick = True
        Me.Chk_SecondaryShtFlds.FormattingEnabled = True
        Me.Chk_SecondaryShtFlds.Location = New System.Drawing.Point(375, 70)
        Me.Chk_SecondaryShtFlds.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_SecondaryShtFlds.Name = "Chk_SecondaryShtFlds"
        Me.Chk_SecondaryShtFlds.Size = New System.Drawing.Size(287, 259)
        Me.Chk_SecondaryShtFlds.TabIndex = 13
        '
        'Chk_PrimaryShtFlds
        '
        Me.Chk_PrimaryShtFlds.CheckOnClick = True
        Me.Chk_PrimaryShtFlds.FormattingEnabled = True
        Me.Chk_PrimaryShtFlds.Location = New System.Drawing.Point(41, 70)
        Me.Chk_PrimaryShtFlds.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_PrimaryShtFlds.Name = "Chk_PrimaryShtFlds"
        Me.Chk_PrimaryShtFlds.Size = New System.Drawing.Size(287, 259)
        Me.Chk_PrimaryShtFlds.TabIndex = 12
        '
        'Chk_SelectAllSecondaryFlds
        '
        Me.Chk_SelectAllSecondaryFlds.AutoSize = True
        Me.Chk_SelectAllSecondaryFlds.Location = New System.Drawing.Point(375, 341)
        Me.Chk_SelectAllSecondaryFlds.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_SelectAllSecondaryFlds.Name = "Chk_SelectAllSecondaryFlds"
        Me.Chk_SelectAllSecondaryFlds.Size = New System.Drawing.Size(88, 21)
        Me.Chk_SelectAllSecondaryFlds.TabIndex = 11
        Me.Chk_SelectAllSecondaryFlds.Text = "Select All"
        Me.Chk_SelectAllSecondaryFlds.UseVisualStyleBackColor = True
        '
        'Chk_SelectAllPrimaryFlds
        '
        Me.Chk_SelectAllPrimaryFlds.AutoSize = True
        Me.Chk_SelectAllPrimaryFlds.Location = New System.Drawing.Point(41, 341)
        Me.Chk_SelectAllPrimaryFlds.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_SelectAllPrimaryFlds.Name = "Chk_SelectAllPrimaryFlds"
        Me.Chk_SelectAllPrimaryFlds.Size = New System.Drawing.Size(88, 21)
        Me.Chk_SelectAllPrimaryFlds.TabIndex = 10
        Me.Chk_SelectAllPrimaryFlds.Text = "Select All"
        Me.Chk_SelectAllPrimaryFlds.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(389, 37)
        Me.Label27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(201, 17)
        Me.Label27.TabIndex = 9
        Me.Label27.Text = "Select Secondary Sheet Fields"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(67, 37)
        Me.Label28.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(181, 17)
        Me.Label28.TabIndex = 8
        Me.Label28.Text = "Select Primary Sheet Fields"
        '
        'Condition
        '
        Me.Condition.BackColor = System.Drawing.SystemColors.Control
        Me.Condition.Controls.Add(Me.GrpBoxAnalysisClassifyConditionRngedummy)
        Me.Condition.Location = New System.Drawing.Point(4, 30)
        Me.Condition.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Condition.Name = "Condition"
        Me.Condition.Size = New System.Drawing.Size(700, 536)
        Me.Condition.TabIndex = 3
        Me.Condition.Text = "Condition"
        '
        'GrpBoxAnalysisClassifyConditionRngedummy
        '
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Controls.Add(Me.GrpBoxRangeDummy)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Controls.Add(Me.GrpBoxConditionDummy)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Location = New System.Drawing.Point(7, 4)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Name = "GrpBoxAnalysisClassifyConditionRngedummy"
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Size = New System.Drawing.Size(685, 524)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.TabIndex = 1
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
        Me.GrpBoxRangeDummy.Location = New System.Drawing.Point(61, 171)
        Me.GrpBoxRangeDummy.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxRangeDummy.Name = "GrpBoxRangeDummy"
        Me.GrpBoxRangeDummy.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxRangeDummy.Size = New System.Drawing.Size(429, 160)
        Me.GrpBoxRangeDummy.TabIndex = 9
        Me.GrpBoxRangeDummy.TabStop = False
        Me.GrpBoxRangeDummy.Text = "Range"
        Me.GrpBoxRangeDummy.Visible = False
        '
        'txtTo
        '
        Me.txtTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTo.Location = New System.Drawing.Point(319, 100)
        Me.txtTo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(103, 22)
        Me.txtTo.TabIndex = 5
        '
        'txtFrom
        '
        Me.txtFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFrom.Location = New System.Drawing.Point(184, 100)
        Me.txtFrom.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(88, 22)
        Me.txtFrom.TabIndex = 4
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTo.Location = New System.Drawing.Point(280, 102)
        Me.lblTo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(29, 17)
        Me.lblTo.TabIndex = 3
        Me.lblTo.Text = "&To:"
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFrom.Location = New System.Drawing.Point(132, 102)
        Me.lblFrom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(44, 17)
        Me.lblFrom.TabIndex = 2
        Me.lblFrom.Text = "Fro&m:"
        '
        'OptRange
        '
        Me.OptRange.AutoSize = True
        Me.OptRange.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptRange.Location = New System.Drawing.Point(25, 100)
        Me.OptRange.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.OptRange.Name = "OptRange"
        Me.OptRange.Size = New System.Drawing.Size(71, 21)
        Me.OptRange.TabIndex = 1
        Me.OptRange.Text = "Range"
        Me.OptRange.UseVisualStyleBackColor = True
        '
        'OptAll
        '
        Me.OptAll.AutoSize = True
        Me.OptAll.Checked = True
        Me.OptAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptAll.Location = New System.Drawing.Point(25, 55)
        Me.OptAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.OptAll.Name = "OptAll"
        Me.OptAll.Size = New System.Drawing.Size(44, 21)
        Me.OptAll.TabIndex = 0
        Me.OptAll.TabStop = True
        Me.OptAll.Text = "All"
        Me.OptAll.UseVisualStyleBackColor = True
        '
        'GrpBoxConditionDummy
        '
        Me.GrpBoxConditionDummy.Controls.Add(Me.Label7)
        Me.GrpBoxConditionDummy.Controls.Add(Me.lblEnterQuery)
        Me.GrpBoxConditionDummy.Controls.Add(Me.txtCondition)
        Me.GrpBoxConditionDummy.Controls.Add(Me.CmdFX)
        Me.GrpBoxConditionDummy.Location = New System.Drawing.Point(61, 60)
        Me.GrpBoxConditionDummy.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxConditionDummy.Size = New System.Drawing.Size(429, 89)
        Me.GrpBoxConditionDummy.TabIndex = 8
        Me.GrpBoxConditionDummy.TabStop = False
        Me.GrpBoxConditionDummy.Text = "Condition"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(8, 68)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(153, 17)
        Me.Label7.TabIndex = 41
        Me.Label7.Text = "(CLICK THIS BUTTON)"
        '
        'lblEnterQuery
        '
        Me.lblEnterQuery.AutoSize = True
        Me.lblEnterQuery.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEnterQuery.Location = New System.Drawing.Point(303, 62)
        Me.lblEnterQuery.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEnterQuery.Name = "lblEnterQuery"
        Me.lblEnterQuery.Size = New System.Drawing.Size(95, 17)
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
        Me.txtCondition.Size = New System.Drawing.Size(355, 30)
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
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(9, 575)
        Me.Btn_Help.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(100, 39)
        Me.Btn_Help.TabIndex = 28
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Location = New System.Drawing.Point(603, 575)
        Me.Btn_Cancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(100, 39)
        Me.Btn_Cancel.TabIndex = 27
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(489, 575)
        Me.Btn_OK.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(100, 39)
        Me.Btn_OK.TabIndex = 26
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(117, 575)
        Me.Btn_QuickTip.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(100, 39)
        Me.Btn_QuickTip.TabIndex = 29
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_CompareFiles
        '
        Me.AcceptButton = Me.Btn_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Btn_Cancel
        Me.ClientSize = New System.Drawing.Size(719, 617)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Tab_Main)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_CompareFiles"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Compare Files"
        Me.Tab_Main.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.GrpBoxCompareFiles.ResumeLayout(False)
        Me.GrpBoxCompareFiles.PerformLayout()
        Me.Grp_SecShTotFld.ResumeLayout(False)
        Me.Grp_SecShTotFld.PerformLayout()
        Me.Grp_PriShTotFld.ResumeLayout(False)
        Me.Grp_PriShTotFld.PerformLayout()
        Me.Multiple.ResumeLayout(False)
        Me.Multiple.PerformLayout()
        Me.Mul_Grp_SecShTotFld.ResumeLayout(False)
        Me.Mul_Grp_SecShTotFld.PerformLayout()
        Me.Mul_Grp_PriShTotFld.ResumeLayout(False)
        Me.Mul_Grp_PriShTotFld.PerformLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Difference.ResumeLayout(False)
        Me.Difference.PerformLayout()
        Me.GrpBoxSelectMatchingFields.ResumeLayout(False)
        Me.GrpBoxSelectMatchingFields.PerformLayout()
        Me.GroupBy.ResumeLayout(False)
        Me.GroupBy.PerformLayout()
        Me.SelectFlds.ResumeLayout(False)
        Me.SelectFlds.PerformLayout()
        Me.Condition.ResumeLayout(False)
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
