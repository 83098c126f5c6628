Partial Class Frm_CompareMultipleSheets
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_CompareMultipleSheets))
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CheckedListBox2 = New System.Windows.Forms.CheckedListBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Grp_SecShTotFld = New System.Windows.Forms.GroupBox()
        Me.GrpBoxCompareFiles = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Chk_SparkLines = New System.Windows.Forms.CheckBox()
        Me.Rb_ColWise = New System.Windows.Forms.RadioButton()
        Me.Rb_RowWise = New System.Windows.Forms.RadioButton()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Rb_Manual = New System.Windows.Forms.RadioButton()
        Me.Rb_Auto = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Rb_BasePrimary = New System.Windows.Forms.RadioButton()
        Me.Rb_Sequencial = New System.Windows.Forms.RadioButton()
        Me.Rb_AllCombination = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Grp_PriShTotFld = New System.Windows.Forms.GroupBox()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.CboGroupBy = New System.Windows.Forms.ComboBox()
        Me.Lbl_GrpFldToCompare = New System.Windows.Forms.Label()
        Me.Grp_AutoOption = New System.Windows.Forms.GroupBox()
        Me.cboPrimarySheet = New System.Windows.Forms.ComboBox()
        Me.Btn_FullDown = New System.Windows.Forms.Button()
        Me.Chk_PercentageCol = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Lbl_CompareOptions = New System.Windows.Forms.Label()
        Me.Btn_FullUp = New System.Windows.Forms.Button()
        Me.Opt_Count = New System.Windows.Forms.RadioButton()
        Me.lblPrimaryFile = New System.Windows.Forms.Label()
        Me.Btn_Down = New System.Windows.Forms.Button()
        Me.Opt_Both = New System.Windows.Forms.RadioButton()
        Me.cboSecondarySheet = New System.Windows.Forms.CheckedListBox()
        Me.Btn_Up = New System.Windows.Forms.Button()
        Me.lblSecondaryFields = New System.Windows.Forms.Label()
        Me.Opt_Sum = New System.Windows.Forms.RadioButton()
        Me.cboAppendSecondaryFile = New System.Windows.Forms.ComboBox()
        Me.lstSelFlds = New System.Windows.Forms.ListBox()
        Me.Grp_ManualOption = New System.Windows.Forms.GroupBox()
        Me.Btn_ShowCond = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Btn_Equal = New System.Windows.Forms.Button()
        Me.Lst_SecondarySheet2 = New System.Windows.Forms.ListBox()
        Me.Lst_SecondarySheet1 = New System.Windows.Forms.ListBox()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.Tab_Main = New System.Windows.Forms.CustomTabControl()
        Me.Difference = New System.Windows.Forms.TabPage()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GrpBoxSelectMatchingFields = New System.Windows.Forms.GroupBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.lstDifferenceFlds = New System.Windows.Forms.ListBox()
        Me.Btn_Difference = New System.Windows.Forms.Button()
        Me.Lbl_Sec_TotFld = New System.Windows.Forms.Label()
        Me.Lbl_PriTotFld = New System.Windows.Forms.Label()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.lbl_SelDiffFld = New System.Windows.Forms.Label()
        Me.GroupBy = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.Condition = New System.Windows.Forms.TabPage()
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
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp_SecShTotFld.SuspendLayout()
        Me.GrpBoxCompareFiles.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Grp_PriShTotFld.SuspendLayout()
        Me.Grp_AutoOption.SuspendLayout()
        Me.Grp_ManualOption.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.Tab_Main.SuspendLayout()
        Me.Difference.SuspendLayout()
        Me.GrpBoxSelectMatchingFields.SuspendLayout()
        Me.GroupBy.SuspendLayout()
        Me.Condition.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(87, 513)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 25)
        Me.Btn_QuickTip.TabIndex = 34
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Location = New System.Drawing.Point(454, 513)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 25)
        Me.Btn_Cancel.TabIndex = 32
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(3, 513)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 25)
        Me.Btn_Help.TabIndex = 33
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(372, 513)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(75, 25)
        Me.Btn_OK.TabIndex = 31
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(7, 23)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 13)
        Me.Label12.TabIndex = 42
        Me.Label12.Text = "STEP 5:"
        '
        'CheckedListBox2
        '
        Me.CheckedListBox2.CheckOnClick = True
        Me.CheckedListBox2.FormattingEnabled = True
        Me.CheckedListBox2.Location = New System.Drawing.Point(65, 23)
        Me.CheckedListBox2.Name = "CheckedListBox2"
        Me.CheckedListBox2.Size = New System.Drawing.Size(178, 124)
        Me.CheckedListBox2.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Blue
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(9, 23)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(47, 13)
        Me.Label16.TabIndex = 46
        Me.Label16.Text = "STEP 6:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.Blue
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(7, 41)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(47, 13)
        Me.Label17.TabIndex = 47
        Me.Label17.Text = "STEP 3:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(7, 18)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 13)
        Me.Label14.TabIndex = 44
        Me.Label14.Text = "STEP 2:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(13, 209)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 13)
        Me.Label13.TabIndex = 43
        Me.Label13.Text = "STEP 4:"
        '
        'Grp_SecShTotFld
        '
        Me.Grp_SecShTotFld.Controls.Add(Me.CheckedListBox2)
        Me.Grp_SecShTotFld.Controls.Add(Me.Label16)
        Me.Grp_SecShTotFld.Location = New System.Drawing.Point(260, 237)
        Me.Grp_SecShTotFld.Name = "Grp_SecShTotFld"
        Me.Grp_SecShTotFld.Size = New System.Drawing.Size(249, 155)
        Me.Grp_SecShTotFld.TabIndex = 25
        Me.Grp_SecShTotFld.TabStop = False
        Me.Grp_SecShTotFld.Text = "Select Secondary Sheet Total Fields :"
        '
        'GrpBoxCompareFiles
        '
        Me.GrpBoxCompareFiles.Controls.Add(Me.GroupBox3)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Label20)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Label19)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Label5)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Label4)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Label3)
        Me.GrpBoxCompareFiles.Controls.Add(Me.GroupBox2)
        Me.GrpBoxCompareFiles.Controls.Add(Me.GroupBox1)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Label1)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Label13)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Grp_SecShTotFld)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Grp_PriShTotFld)
        Me.GrpBoxCompareFiles.Controls.Add(Me.CboGroupBy)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Lbl_GrpFldToCompare)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Grp_AutoOption)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Grp_ManualOption)
        Me.GrpBoxCompareFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxCompareFiles.Location = New System.Drawing.Point(3, 3)
        Me.GrpBoxCompareFiles.Name = "GrpBoxCompareFiles"
        Me.GrpBoxCompareFiles.Size = New System.Drawing.Size(516, 473)
        Me.GrpBoxCompareFiles.TabIndex = 0
        Me.GrpBoxCompareFiles.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Chk_SparkLines)
        Me.GroupBox3.Controls.Add(Me.Rb_ColWise)
        Me.GroupBox3.Controls.Add(Me.Rb_RowWise)
        Me.GroupBox3.Location = New System.Drawing.Point(201, 434)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(308, 34)
        Me.GroupBox3.TabIndex = 72
        Me.GroupBox3.TabStop = False
        '
        'Chk_SparkLines
        '
        Me.Chk_SparkLines.AutoSize = True
        Me.Chk_SparkLines.Location = New System.Drawing.Point(206, 11)
        Me.Chk_SparkLines.Name = "Chk_SparkLines"
        Me.Chk_SparkLines.Size = New System.Drawing.Size(75, 17)
        Me.Chk_SparkLines.TabIndex = 2
        Me.Chk_SparkLines.Text = "Sparklines"
        Me.Chk_SparkLines.UseVisualStyleBackColor = True
        Me.Chk_SparkLines.Visible = False
        '
        'Rb_ColWise
        '
        Me.Rb_ColWise.AutoSize = True
        Me.Rb_ColWise.Location = New System.Drawing.Point(106, 11)
        Me.Rb_ColWise.Name = "Rb_ColWise"
        Me.Rb_ColWise.Size = New System.Drawing.Size(87, 17)
        Me.Rb_ColWise.TabIndex = 1
        Me.Rb_ColWise.Text = "Column-Wise"
        Me.Rb_ColWise.UseVisualStyleBackColor = True
        '
        'Rb_RowWise
        '
        Me.Rb_RowWise.AutoSize = True
        Me.Rb_RowWise.Checked = True
        Me.Rb_RowWise.Location = New System.Drawing.Point(13, 11)
        Me.Rb_RowWise.Name = "Rb_RowWise"
        Me.Rb_RowWise.Size = New System.Drawing.Size(74, 17)
        Me.Rb_RowWise.TabIndex = 0
        Me.Rb_RowWise.TabStop = True
        Me.Rb_RowWise.Text = "Row-Wise"
        Me.Rb_RowWise.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(68, 446)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(119, 13)
        Me.Label20.TabIndex = 71
        Me.Label20.Text = "Select Display Options :"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.Blue
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(13, 446)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(47, 13)
        Me.Label19.TabIndex = 70
        Me.Label19.Text = "STEP 8:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(68, 411)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(127, 13)
        Me.Label5.TabIndex = 66
        Me.Label5.Text = "Select Compare Options :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(173, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 13)
        Me.Label4.TabIndex = 65
        Me.Label4.Text = "Select Options :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(13, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 64
        Me.Label3.Text = "STEP 1:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Rb_Manual)
        Me.GroupBox2.Controls.Add(Me.Rb_Auto)
        Me.GroupBox2.Location = New System.Drawing.Point(260, 9)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(210, 30)
        Me.GroupBox2.TabIndex = 63
        Me.GroupBox2.TabStop = False
        '
        'Rb_Manual
        '
        Me.Rb_Manual.AutoSize = True
        Me.Rb_Manual.Location = New System.Drawing.Point(133, 9)
        Me.Rb_Manual.Name = "Rb_Manual"
        Me.Rb_Manual.Size = New System.Drawing.Size(60, 17)
        Me.Rb_Manual.TabIndex = 1
        Me.Rb_Manual.TabStop = True
        Me.Rb_Manual.Text = "Manual"
        Me.Rb_Manual.UseVisualStyleBackColor = True
        '
        'Rb_Auto
        '
        Me.Rb_Auto.AutoSize = True
        Me.Rb_Auto.Checked = True
        Me.Rb_Auto.Location = New System.Drawing.Point(13, 9)
        Me.Rb_Auto.Name = "Rb_Auto"
        Me.Rb_Auto.Size = New System.Drawing.Size(47, 17)
        Me.Rb_Auto.TabIndex = 0
        Me.Rb_Auto.TabStop = True
        Me.Rb_Auto.Text = "Auto"
        Me.Rb_Auto.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rb_BasePrimary)
        Me.GroupBox1.Controls.Add(Me.Rb_Sequencial)
        Me.GroupBox1.Controls.Add(Me.Rb_AllCombination)
        Me.GroupBox1.Location = New System.Drawing.Point(201, 398)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(308, 34)
        Me.GroupBox1.TabIndex = 54
        Me.GroupBox1.TabStop = False
        '
        'Rb_BasePrimary
        '
        Me.Rb_BasePrimary.AutoSize = True
        Me.Rb_BasePrimary.Location = New System.Drawing.Point(106, 12)
        Me.Rb_BasePrimary.Name = "Rb_BasePrimary"
        Me.Rb_BasePrimary.Size = New System.Drawing.Size(86, 17)
        Me.Rb_BasePrimary.TabIndex = 52
        Me.Rb_BasePrimary.TabStop = True
        Me.Rb_BasePrimary.Text = "Base Primary"
        Me.Rb_BasePrimary.UseVisualStyleBackColor = True
        '
        'Rb_Sequencial
        '
        Me.Rb_Sequencial.AutoSize = True
        Me.Rb_Sequencial.Checked = True
        Me.Rb_Sequencial.Location = New System.Drawing.Point(13, 12)
        Me.Rb_Sequencial.Name = "Rb_Sequencial"
        Me.Rb_Sequencial.Size = New System.Drawing.Size(75, 17)
        Me.Rb_Sequencial.TabIndex = 50
        Me.Rb_Sequencial.TabStop = True
        Me.Rb_Sequencial.Text = "Sequential"
        Me.Rb_Sequencial.UseVisualStyleBackColor = True
        '
        'Rb_AllCombination
        '
        Me.Rb_AllCombination.AutoSize = True
        Me.Rb_AllCombination.Location = New System.Drawing.Point(206, 12)
        Me.Rb_AllCombination.Name = "Rb_AllCombination"
        Me.Rb_AllCombination.Size = New System.Drawing.Size(97, 17)
        Me.Rb_AllCombination.TabIndex = 51
        Me.Rb_AllCombination.Text = "All Combination"
        Me.Rb_AllCombination.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(13, 411)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 52
        Me.Label1.Text = "STEP 7:"
        '
        'Grp_PriShTotFld
        '
        Me.Grp_PriShTotFld.Controls.Add(Me.CheckedListBox1)
        Me.Grp_PriShTotFld.Controls.Add(Me.Label12)
        Me.Grp_PriShTotFld.Location = New System.Drawing.Point(6, 237)
        Me.Grp_PriShTotFld.Name = "Grp_PriShTotFld"
        Me.Grp_PriShTotFld.Size = New System.Drawing.Size(249, 155)
        Me.Grp_PriShTotFld.TabIndex = 24
        Me.Grp_PriShTotFld.TabStop = False
        Me.Grp_PriShTotFld.Text = "Select Primary Sheet Total Fields :"
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Location = New System.Drawing.Point(65, 23)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(178, 124)
        Me.CheckedListBox1.TabIndex = 0
        '
        'CboGroupBy
        '
        Me.CboGroupBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboGroupBy.FormattingEnabled = True
        Me.CboGroupBy.Location = New System.Drawing.Point(274, 206)
        Me.CboGroupBy.Name = "CboGroupBy"
        Me.CboGroupBy.Size = New System.Drawing.Size(196, 21)
        Me.CboGroupBy.TabIndex = 23
        '
        'Lbl_GrpFldToCompare
        '
        Me.Lbl_GrpFldToCompare.AutoSize = True
        Me.Lbl_GrpFldToCompare.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_GrpFldToCompare.Location = New System.Drawing.Point(114, 209)
        Me.Lbl_GrpFldToCompare.Name = "Lbl_GrpFldToCompare"
        Me.Lbl_GrpFldToCompare.Size = New System.Drawing.Size(141, 13)
        Me.Lbl_GrpFldToCompare.TabIndex = 22
        Me.Lbl_GrpFldToCompare.Text = "Select  Column  to Compare:"
        '
        'Grp_AutoOption
        '
        Me.Grp_AutoOption.Controls.Add(Me.cboPrimarySheet)
        Me.Grp_AutoOption.Controls.Add(Me.Btn_FullDown)
        Me.Grp_AutoOption.Controls.Add(Me.Chk_PercentageCol)
        Me.Grp_AutoOption.Controls.Add(Me.Label18)
        Me.Grp_AutoOption.Controls.Add(Me.Lbl_CompareOptions)
        Me.Grp_AutoOption.Controls.Add(Me.Label14)
        Me.Grp_AutoOption.Controls.Add(Me.Btn_FullUp)
        Me.Grp_AutoOption.Controls.Add(Me.Opt_Count)
        Me.Grp_AutoOption.Controls.Add(Me.lblPrimaryFile)
        Me.Grp_AutoOption.Controls.Add(Me.Btn_Down)
        Me.Grp_AutoOption.Controls.Add(Me.Opt_Both)
        Me.Grp_AutoOption.Controls.Add(Me.cboSecondarySheet)
        Me.Grp_AutoOption.Controls.Add(Me.Btn_Up)
        Me.Grp_AutoOption.Controls.Add(Me.Label17)
        Me.Grp_AutoOption.Controls.Add(Me.lblSecondaryFields)
        Me.Grp_AutoOption.Controls.Add(Me.Opt_Sum)
        Me.Grp_AutoOption.Controls.Add(Me.cboAppendSecondaryFile)
        Me.Grp_AutoOption.Controls.Add(Me.lstSelFlds)
        Me.Grp_AutoOption.Location = New System.Drawing.Point(6, 43)
        Me.Grp_AutoOption.Name = "Grp_AutoOption"
        Me.Grp_AutoOption.Size = New System.Drawing.Size(503, 159)
        Me.Grp_AutoOption.TabIndex = 68
        Me.Grp_AutoOption.TabStop = False
        '
        'cboPrimarySheet
        '
        Me.cboPrimarySheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrimarySheet.FormattingEnabled = True
        Me.cboPrimarySheet.Location = New System.Drawing.Point(268, 15)
        Me.cboPrimarySheet.Name = "cboPrimarySheet"
        Me.cboPrimarySheet.Size = New System.Drawing.Size(196, 21)
        Me.cboPrimarySheet.TabIndex = 11
        '
        'Btn_FullDown
        '
        Me.Btn_FullDown.FlatAppearance.BorderSize = 0
        Me.Btn_FullDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_FullDown.Image = My.Resources.Resources.FullDown
        Me.Btn_FullDown.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_FullDown.Location = New System.Drawing.Point(470, 124)
        Me.Btn_FullDown.Name = "Btn_FullDown"
        Me.Btn_FullDown.Size = New System.Drawing.Size(27, 27)
        Me.Btn_FullDown.TabIndex = 62
        Me.Btn_FullDown.UseVisualStyleBackColor = True
        '
        'Chk_PercentageCol
        '
        Me.Chk_PercentageCol.AutoSize = True
        Me.Chk_PercentageCol.Location = New System.Drawing.Point(10, 110)
        Me.Chk_PercentageCol.Name = "Chk_PercentageCol"
        Me.Chk_PercentageCol.Size = New System.Drawing.Size(126, 17)
        Me.Chk_PercentageCol.TabIndex = 67
        Me.Chk_PercentageCol.Text = "Compute Percentage"
        Me.Chk_PercentageCol.UseVisualStyleBackColor = True
        Me.Chk_PercentageCol.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.Blue
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(142, 115)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(47, 13)
        Me.Label18.TabIndex = 48
        Me.Label18.Text = "STEP 2:"
        Me.Label18.Visible = False
        '
        'Lbl_CompareOptions
        '
        Me.Lbl_CompareOptions.AutoSize = True
        Me.Lbl_CompareOptions.Location = New System.Drawing.Point(9, 70)
        Me.Lbl_CompareOptions.Name = "Lbl_CompareOptions"
        Me.Lbl_CompareOptions.Size = New System.Drawing.Size(127, 13)
        Me.Lbl_CompareOptions.TabIndex = 26
        Me.Lbl_CompareOptions.Text = "Select Compare Options :"
        Me.Lbl_CompareOptions.Visible = False
        '
        'Btn_FullUp
        '
        Me.Btn_FullUp.FlatAppearance.BorderSize = 0
        Me.Btn_FullUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_FullUp.Image = My.Resources.Resources.FullUp
        Me.Btn_FullUp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_FullUp.Location = New System.Drawing.Point(470, 35)
        Me.Btn_FullUp.Name = "Btn_FullUp"
        Me.Btn_FullUp.Size = New System.Drawing.Size(27, 27)
        Me.Btn_FullUp.TabIndex = 61
        Me.Btn_FullUp.UseVisualStyleBackColor = True
        '
        'Opt_Count
        '
        Me.Opt_Count.AutoSize = True
        Me.Opt_Count.Location = New System.Drawing.Point(145, 87)
        Me.Opt_Count.Name = "Opt_Count"
        Me.Opt_Count.Size = New System.Drawing.Size(77, 17)
        Me.Opt_Count.TabIndex = 28
        Me.Opt_Count.Text = "Only Count"
        Me.Opt_Count.UseVisualStyleBackColor = True
        Me.Opt_Count.Visible = False
        '
        'lblPrimaryFile
        '
        Me.lblPrimaryFile.AutoSize = True
        Me.lblPrimaryFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrimaryFile.Location = New System.Drawing.Point(75, 18)
        Me.lblPrimaryFile.Name = "lblPrimaryFile"
        Me.lblPrimaryFile.Size = New System.Drawing.Size(174, 13)
        Me.lblPrimaryFile.TabIndex = 10
        Me.lblPrimaryFile.Text = "Select a Primary Sheet to Compare:"
        '
        'Btn_Down
        '
        Me.Btn_Down.FlatAppearance.BorderSize = 0
        Me.Btn_Down.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Down.Image = My.Resources.Resources.arrow_down
        Me.Btn_Down.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Down.Location = New System.Drawing.Point(470, 95)
        Me.Btn_Down.Name = "Btn_Down"
        Me.Btn_Down.Size = New System.Drawing.Size(27, 27)
        Me.Btn_Down.TabIndex = 60
        Me.Btn_Down.UseVisualStyleBackColor = True
        '
        'Opt_Both
        '
        Me.Opt_Both.AutoSize = True
        Me.Opt_Both.Checked = True
        Me.Opt_Both.Location = New System.Drawing.Point(12, 87)
        Me.Opt_Both.Name = "Opt_Both"
        Me.Opt_Both.Size = New System.Drawing.Size(111, 17)
        Me.Opt_Both.TabIndex = 27
        Me.Opt_Both.TabStop = True
        Me.Opt_Both.Text = "Both Count && Sum"
        Me.Opt_Both.UseVisualStyleBackColor = True
        Me.Opt_Both.Visible = False
        '
        'cboSecondarySheet
        '
        Me.cboSecondarySheet.CheckOnClick = True
        Me.cboSecondarySheet.FormattingEnabled = True
        Me.cboSecondarySheet.Location = New System.Drawing.Point(268, 41)
        Me.cboSecondarySheet.Name = "cboSecondarySheet"
        Me.cboSecondarySheet.Size = New System.Drawing.Size(196, 109)
        Me.cboSecondarySheet.TabIndex = 49
        '
        'Btn_Up
        '
        Me.Btn_Up.FlatAppearance.BorderSize = 0
        Me.Btn_Up.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Up.Image = My.Resources.Resources.arrow_top
        Me.Btn_Up.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Up.Location = New System.Drawing.Point(470, 65)
        Me.Btn_Up.Name = "Btn_Up"
        Me.Btn_Up.Size = New System.Drawing.Size(27, 27)
        Me.Btn_Up.TabIndex = 59
        Me.Btn_Up.UseVisualStyleBackColor = True
        '
        'lblSecondaryFields
        '
        Me.lblSecondaryFields.AutoSize = True
        Me.lblSecondaryFields.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSecondaryFields.Location = New System.Drawing.Point(58, 41)
        Me.lblSecondaryFields.Name = "lblSecondaryFields"
        Me.lblSecondaryFields.Size = New System.Drawing.Size(191, 13)
        Me.lblSecondaryFields.TabIndex = 18
        Me.lblSecondaryFields.Text = "Select a Secondary Sheet to Compare:"
        '
        'Opt_Sum
        '
        Me.Opt_Sum.AutoSize = True
        Me.Opt_Sum.Location = New System.Drawing.Point(173, 136)
        Me.Opt_Sum.Name = "Opt_Sum"
        Me.Opt_Sum.Size = New System.Drawing.Size(70, 17)
        Me.Opt_Sum.TabIndex = 29
        Me.Opt_Sum.Text = "Only Sum"
        Me.Opt_Sum.UseVisualStyleBackColor = True
        Me.Opt_Sum.Visible = False
        '
        'cboAppendSecondaryFile
        '
        Me.cboAppendSecondaryFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAppendSecondaryFile.FormattingEnabled = True
        Me.cboAppendSecondaryFile.Location = New System.Drawing.Point(10, 132)
        Me.cboAppendSecondaryFile.Name = "cboAppendSecondaryFile"
        Me.cboAppendSecondaryFile.Size = New System.Drawing.Size(67, 21)
        Me.cboAppendSecondaryFile.TabIndex = 57
        Me.cboAppendSecondaryFile.Visible = False
        '
        'lstSelFlds
        '
        Me.lstSelFlds.FormattingEnabled = True
        Me.lstSelFlds.Location = New System.Drawing.Point(88, 136)
        Me.lstSelFlds.Name = "lstSelFlds"
        Me.lstSelFlds.Size = New System.Drawing.Size(67, 17)
        Me.lstSelFlds.TabIndex = 56
        Me.lstSelFlds.Visible = False
        '
        'Grp_ManualOption
        '
        Me.Grp_ManualOption.Controls.Add(Me.Btn_ShowCond)
        Me.Grp_ManualOption.Controls.Add(Me.Label15)
        Me.Grp_ManualOption.Controls.Add(Me.Label10)
        Me.Grp_ManualOption.Controls.Add(Me.Label6)
        Me.Grp_ManualOption.Controls.Add(Me.Btn_Equal)
        Me.Grp_ManualOption.Controls.Add(Me.Lst_SecondarySheet2)
        Me.Grp_ManualOption.Controls.Add(Me.Lst_SecondarySheet1)
        Me.Grp_ManualOption.Location = New System.Drawing.Point(6, 43)
        Me.Grp_ManualOption.Name = "Grp_ManualOption"
        Me.Grp_ManualOption.Size = New System.Drawing.Size(503, 159)
        Me.Grp_ManualOption.TabIndex = 69
        Me.Grp_ManualOption.TabStop = False
        '
        'Btn_ShowCond
        '
        Me.Btn_ShowCond.Location = New System.Drawing.Point(2, 91)
        Me.Btn_ShowCond.Name = "Btn_ShowCond"
        Me.Btn_ShowCond.Size = New System.Drawing.Size(80, 60)
        Me.Btn_ShowCond.TabIndex = 55
        Me.Btn_ShowCond.Text = "Show" & Global.Microsoft.VisualBasic.ChrW(13) & "Worksheets " & Global.Microsoft.VisualBasic.ChrW(10) & "Compared"
        Me.Btn_ShowCond.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Blue
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(264, 79)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(47, 13)
        Me.Label15.TabIndex = 54
        Me.Label15.Text = "STEP 4:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(270, 15)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 13)
        Me.Label10.TabIndex = 53
        Me.Label10.Text = "STEP 3:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(7, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 52
        Me.Label6.Text = "STEP 2:"
        '
        'Btn_Equal
        '
        Me.Btn_Equal.Location = New System.Drawing.Point(267, 98)
        Me.Btn_Equal.Name = "Btn_Equal"
        Me.Btn_Equal.Size = New System.Drawing.Size(50, 30)
        Me.Btn_Equal.TabIndex = 51
        Me.Btn_Equal.Text = "="
        Me.Btn_Equal.UseVisualStyleBackColor = True
        '
        'Lst_SecondarySheet2
        '
        Me.Lst_SecondarySheet2.FormattingEnabled = True
        Me.Lst_SecondarySheet2.Location = New System.Drawing.Point(325, 16)
        Me.Lst_SecondarySheet2.Name = "Lst_SecondarySheet2"
        Me.Lst_SecondarySheet2.Size = New System.Drawing.Size(173, 134)
        Me.Lst_SecondarySheet2.TabIndex = 48
        '
        'Lst_SecondarySheet1
        '
        Me.Lst_SecondarySheet1.FormattingEnabled = True
        Me.Lst_SecondarySheet1.Location = New System.Drawing.Point(83, 16)
        Me.Lst_SecondarySheet1.Name = "Lst_SecondarySheet1"
        Me.Lst_SecondarySheet1.Size = New System.Drawing.Size(173, 134)
        Me.Lst_SecondarySheet1.TabIndex = 47
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlCompareInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GrpBoxCompareFiles)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(522, 479)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'Tab_Main
        '
        Me.Tab_Main.Controls.Add(Me.Input)
        Me.Tab_Main.Controls.Add(Me.Difference)
        Me.Tab_Main.Controls.Add(Me.GroupBy)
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
        Me.Tab_Main.Location = New System.Drawing.Point(1, 2)
        Me.Tab_Main.Name = "Tab_Main"
        Me.Tab_Main.SelectedIndex = 0
        Me.Tab_Main.Size = New System.Drawing.Size(530, 510)
        Me.Tab_Main.TabIndex = 30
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
        Me.Difference.Location = New System.Drawing.Point(4, 27)
        Me.Difference.Name = "Difference"
        Me.Difference.Size = New System.Drawing.Size(522, 479)
        Me.Difference.TabIndex = 2
        Me.Difference.Text = "Difference"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(325, 45)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 54
        Me.Label11.Text = "STEP 2:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(35, 45)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 53
        Me.Label9.Text = "STEP 1:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(243, 131)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 52
        Me.Label8.Text = "STEP 3:"
        '
        'GrpBoxSelectMatchingFields
        '
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.btnRemove)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.lstDifferenceFlds)
        Me.GrpBoxSelectMatchingFields.Location = New System.Drawing.Point(35, 287)
        Me.GrpBoxSelectMatchingFields.Name = "GrpBoxSelectMatchingFields"
        Me.GrpBoxSelectMatchingFields.Size = New System.Drawing.Size(465, 129)
        Me.GrpBoxSelectMatchingFields.TabIndex = 51
        Me.GrpBoxSelectMatchingFields.TabStop = False
        Me.GrpBoxSelectMatchingFields.Text = "Selected difference Field(s):"
        '
        'btnRemove
        '
        Me.btnRemove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRemove.Location = New System.Drawing.Point(12, 91)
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
        Me.lstDifferenceFlds.Location = New System.Drawing.Point(12, 29)
        Me.lstDifferenceFlds.Name = "lstDifferenceFlds"
        Me.lstDifferenceFlds.Size = New System.Drawing.Size(375, 56)
        Me.lstDifferenceFlds.TabIndex = 1
        '
        'Btn_Difference
        '
        Me.Btn_Difference.Location = New System.Drawing.Point(214, 153)
        Me.Btn_Difference.Name = "Btn_Difference"
        Me.Btn_Difference.Size = New System.Drawing.Size(108, 30)
        Me.Btn_Difference.TabIndex = 50
        Me.Btn_Difference.Text = "Difference"
        Me.Btn_Difference.UseVisualStyleBackColor = True
        '
        'Lbl_Sec_TotFld
        '
        Me.Lbl_Sec_TotFld.AutoSize = True
        Me.Lbl_Sec_TotFld.Location = New System.Drawing.Point(325, 73)
        Me.Lbl_Sec_TotFld.Name = "Lbl_Sec_TotFld"
        Me.Lbl_Sec_TotFld.Size = New System.Drawing.Size(175, 13)
        Me.Lbl_Sec_TotFld.TabIndex = 49
        Me.Lbl_Sec_TotFld.Text = "Secondary sheet selected total field"
        '
        'Lbl_PriTotFld
        '
        Me.Lbl_PriTotFld.AutoSize = True
        Me.Lbl_PriTotFld.Location = New System.Drawing.Point(35, 73)
        Me.Lbl_PriTotFld.Name = "Lbl_PriTotFld"
        Me.Lbl_PriTotFld.Size = New System.Drawing.Size(158, 13)
        Me.Lbl_PriTotFld.TabIndex = 48
        Me.Lbl_PriTotFld.Text = "Primary sheet selected total field"
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Location = New System.Drawing.Point(328, 96)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(172, 160)
        Me.ListBox2.TabIndex = 47
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(35, 96)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(173, 160)
        Me.ListBox1.TabIndex = 46
        '
        'lbl_SelDiffFld
        '
        Me.lbl_SelDiffFld.AutoSize = True
        Me.lbl_SelDiffFld.Location = New System.Drawing.Point(23, 24)
        Me.lbl_SelDiffFld.Name = "lbl_SelDiffFld"
        Me.lbl_SelDiffFld.Size = New System.Drawing.Size(130, 13)
        Me.lbl_SelDiffFld.TabIndex = 45
        Me.lbl_SelDiffFld.Text = "Select the difference field:"
        '
        'GroupBy
        '
        Me.GroupBy.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBy.Controls.Add(Me.Label2)
        Me.GroupBy.Controls.Add(Me.lstGrpSelFlds)
        Me.GroupBy.Location = New System.Drawing.Point(4, 27)
        Me.GroupBy.Name = "GroupBy"
        Me.GroupBy.Size = New System.Drawing.Size(522, 479)
        Me.GroupBy.TabIndex = 3
        Me.GroupBy.Text = "Group By"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(57, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(129, 13)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "Selected Group By Fields:"
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.CausesValidation = False
        Me.lstGrpSelFlds.CheckOnClick = True
        Me.lstGrpSelFlds.FormattingEnabled = True
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(60, 61)
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(341, 229)
        Me.lstGrpSelFlds.TabIndex = 41
        '
        'Condition
        '
        Me.Condition.BackColor = System.Drawing.SystemColors.Control
        Me.Condition.Controls.Add(Me.GrpBoxRangeDummy)
        Me.Condition.Controls.Add(Me.GrpBoxConditionDummy)
        Me.Condition.Location = New System.Drawing.Point(4, 27)
        Me.Condition.Name = "Condition"
        Me.Condition.Size = New System.Drawing.Size(522, 479)
        Me.Condition.TabIndex = 4
        Me.Condition.Text = "Condition"
        '
        'GrpBoxRangeDummy
        '
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptRange)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptAll)
        Me.GrpBoxRangeDummy.Location = New System.Drawing.Point(82, 131)
        Me.GrpBoxRangeDummy.Name = "GrpBoxRangeDummy"
        Me.GrpBoxRangeDummy.Size = New System.Drawing.Size(322, 130)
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
        Me.GrpBoxConditionDummy.Controls.Add(Me.Label7)
        Me.GrpBoxConditionDummy.Controls.Add(Me.lblEnterQuery)
        Me.GrpBoxConditionDummy.Controls.Add(Me.txtCondition)
        Me.GrpBoxConditionDummy.Controls.Add(Me.CmdFX)
        Me.GrpBoxConditionDummy.Location = New System.Drawing.Point(82, 41)
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.Size = New System.Drawing.Size(322, 72)
        Me.GrpBoxConditionDummy.TabIndex = 10
        Me.GrpBoxConditionDummy.TabStop = False
        Me.GrpBoxConditionDummy.Text = "Condition"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(6, 55)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(119, 13)
        Me.Label7.TabIndex = 41
        Me.Label7.Text = "(CLICK THIS BUTTON)"
        '
        'lblEnterQuery
        '
        Me.lblEnterQuery.AutoSize = True
        Me.lblEnterQuery.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEnterQuery.Location = New System.Drawing.Point(227, 50)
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
        Me.txtCondition.Size = New System.Drawing.Size(267, 25)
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
        'Frm_CompareMultipleSheets
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(534, 540)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Tab_Main)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_CompareMultipleSheets"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Compare Multiple Files"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp_SecShTotFld.ResumeLayout(False)
        Me.Grp_SecShTotFld.PerformLayout()
        Me.GrpBoxCompareFiles.ResumeLayout(False)
        Me.GrpBoxCompareFiles.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Grp_PriShTotFld.ResumeLayout(False)
        Me.Grp_PriShTotFld.PerformLayout()
        Me.Grp_AutoOption.ResumeLayout(False)
        Me.Grp_AutoOption.PerformLayout()
        Me.Grp_ManualOption.ResumeLayout(False)
        Me.Grp_ManualOption.PerformLayout()
        Me.Input.ResumeLayout(False)
        Me.Tab_Main.ResumeLayout(False)
        Me.Difference.ResumeLayout(False)
        Me.Difference.PerformLayout()
        Me.GrpBoxSelectMatchingFields.ResumeLayout(False)
        Me.GroupBy.ResumeLayout(False)
        Me.GroupBy.PerformLayout()
        Me.Condition.ResumeLayout(False)
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
