Partial Class Frm_RSF
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_RSF))
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.lblEnterQuery = New System.Windows.Forms.Label()
        Me.txtCondition = New System.Windows.Forms.TextBox()
        Me.CmdFX = New System.Windows.Forms.Button()
        Me.GrpBoxConditionDummy = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtFrom = New System.Windows.Forms.NumericUpDown()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.OptRange = New System.Windows.Forms.RadioButton()
        Me.OptAll = New System.Windows.Forms.RadioButton()
        Me.GrpBoxRangeDummy = New System.Windows.Forms.GroupBox()
        Me.txtTo = New System.Windows.Forms.NumericUpDown()
        Me.Tab_RSFMain = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Chk_Rng200 = New System.Windows.Forms.CheckBox()
        Me.Chk_Rng100To200 = New System.Windows.Forms.CheckBox()
        Me.Chk_Rng75To100 = New System.Windows.Forms.CheckBox()
        Me.Chk_Rng50To75 = New System.Windows.Forms.CheckBox()
        Me.Chk_Rng25To50 = New System.Windows.Forms.CheckBox()
        Me.Chk_Rng0To25 = New System.Windows.Forms.CheckBox()
        Me.Chk_RSF_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Rb_Low = New System.Windows.Forms.RadioButton()
        Me.Rb_High = New System.Windows.Forms.RadioButton()
        Me.Grp_RsfFieldSort = New System.Windows.Forms.GroupBox()
        Me.rb_PriDescending = New System.Windows.Forms.RadioButton()
        Me.rb_PriAscending = New System.Windows.Forms.RadioButton()
        Me.Grp_NumFieldSort = New System.Windows.Forms.GroupBox()
        Me.rb_TrColAsc = New System.Windows.Forms.RadioButton()
        Me.rb_TrColDesc = New System.Windows.Forms.RadioButton()
        Me.grp_DisplaySortOPtion = New System.Windows.Forms.GroupBox()
        Me.Rb_Descending = New System.Windows.Forms.RadioButton()
        Me.Rb_Ascending = New System.Windows.Forms.RadioButton()
        Me.Cbo_NumericField = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbo_MVFField = New System.Windows.Forms.ComboBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Grp_SelPos = New System.Windows.Forms.GroupBox()
        Me.rb_BelowData = New System.Windows.Forms.RadioButton()
        Me.rb_RightofData = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rb_SparkLine = New System.Windows.Forms.RadioButton()
        Me.rb_Chart = New System.Windows.Forms.RadioButton()
        Me.grp_Selworksheet = New System.Windows.Forms.GroupBox()
        Me.rb_newsheet = New System.Windows.Forms.RadioButton()
        Me.rb_Activesheet = New System.Windows.Forms.RadioButton()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Chk_MVF = New System.Windows.Forms.CheckBox()
        Me.Chk_Maximum = New System.Windows.Forms.CheckBox()
        Me.Chk_Minimum = New System.Windows.Forms.CheckBox()
        Me.Chk_Average = New System.Windows.Forms.CheckBox()
        Me.Chk_Sum = New System.Windows.Forms.CheckBox()
        Me.Chk_Count = New System.Windows.Forms.CheckBox()
        Me.grp_TrResultOption = New System.Windows.Forms.GroupBox()
        Me.Chk_Variances = New System.Windows.Forms.CheckBox()
        Me.Chk_Count_Occurrence = New System.Windows.Forms.CheckBox()
        Me.txt_Resultcondition = New System.Windows.Forms.TextBox()
        Me.txt_TrConditionVal = New System.Windows.Forms.TextBox()
        Me.Grp_Sparklines = New System.Windows.Forms.GroupBox()
        Me.rb_winLoss = New System.Windows.Forms.RadioButton()
        Me.rb_Column = New System.Windows.Forms.RadioButton()
        Me.rb_Lines = New System.Windows.Forms.RadioButton()
        Me.Grp_ChartOptions = New System.Windows.Forms.GroupBox()
        Me.Rb_DisplayForm = New System.Windows.Forms.RadioButton()
        Me.Rb_WorkSheet = New System.Windows.Forms.RadioButton()
        Me.grpBy = New System.Windows.Forms.TabPage()
        Me.GrpBoxGroupOn = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.ConditionRange = New System.Windows.Forms.TabPage()
        Me.GrpBoxAnalysisClassifyConditionRngedummy = New System.Windows.Forms.GroupBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_RSFMain.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Grp_RsfFieldSort.SuspendLayout()
        Me.Grp_NumFieldSort.SuspendLayout()
        Me.grp_DisplaySortOPtion.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Grp_SelPos.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grp_Selworksheet.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.grp_TrResultOption.SuspendLayout()
        Me.Grp_Sparklines.SuspendLayout()
        Me.Grp_ChartOptions.SuspendLayout()
        Me.grpBy.SuspendLayout()
        Me.GrpBoxGroupOn.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxAnalysisClassifyConditionRngedummy.SuspendLayout()
        Me.Grp_ResultOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(444, 538)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(100, 31)
        Me.cmdCancel.TabIndex = 15
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        Me.cmdHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdHelp.Location = New System.Drawing.Point(11, 538)
        Me.cmdHelp.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(100, 31)
        Me.cmdHelp.TabIndex = 13
        Me.cmdHelp.Text = "&Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdOK.Location = New System.Drawing.Point(341, 538)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(100, 31)
        Me.cmdOK.TabIndex = 14
        Me.cmdOK.Text = "O&K"
        Me.cmdOK.UseVisualStyleBackColor = True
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
        Me.txtCondition.Margin = New System.Windows.Forms.Padding(4)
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
        Me.CmdFX.Margin = New System.Windows.Forms.Padding(4)
        Me.CmdFX.Name = "CmdFX"
        Me.CmdFX.Size = New System.Drawing.Size(47, 37)
        Me.CmdFX.TabIndex = 0
        Me.CmdFX.UseVisualStyleBackColor = True
        '
        'GrpBoxConditionDummy
        '
        Me.GrpBoxConditionDummy.Controls.Add(Me.Label10)
        Me.GrpBoxConditionDummy.Controls.Add(Me.lblEnterQuery)
        Me.GrpBoxConditionDummy.Controls.Add(Me.txtCondition)
        Me.GrpBoxConditionDummy.Controls.Add(Me.CmdFX)
        Me.GrpBoxConditionDummy.Location = New System.Drawing.Point(20, 25)
        Me.GrpBoxConditionDummy.Margin = New System.Windows.Forms.Padding(4)
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.Padding = New System.Windows.Forms.Padding(4)
        Me.GrpBoxConditionDummy.Size = New System.Drawing.Size(429, 89)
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
        'txtFrom
        '
        Me.txtFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFrom.Location = New System.Drawing.Point(184, 100)
        Me.txtFrom.Margin = New System.Windows.Forms.Padding(4)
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
        Me.OptRange.Margin = New System.Windows.Forms.Padding(4)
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
        Me.OptAll.Margin = New System.Windows.Forms.Padding(4)
        Me.OptAll.Name = "OptAll"
        Me.OptAll.Size = New System.Drawing.Size(44, 21)
        Me.OptAll.TabIndex = 0
        Me.OptAll.TabStop = True
        Me.OptAll.Text = "All"
        Me.OptAll.UseVisualStyleBackColor = True
        '
        'GrpBoxRangeDummy
        '
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptRange)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptAll)
        Me.GrpBoxRangeDummy.Location = New System.Drawing.Point(20, 118)
        Me.GrpBoxRangeDummy.Margin = New System.Windows.Forms.Padding(4)
        Me.GrpBoxRangeDummy.Name = "GrpBoxRangeDummy"
        Me.GrpBoxRangeDummy.Padding = New System.Windows.Forms.Padding(4)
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
        Me.txtTo.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(103, 22)
        Me.txtTo.TabIndex = 5
        '
        'Tab_RSFMain
        '
        Me.Tab_RSFMain.Controls.Add(Me.Input)
        Me.Tab_RSFMain.Controls.Add(Me.TabPage2)
        Me.Tab_RSFMain.Controls.Add(Me.grpBy)
        Me.Tab_RSFMain.Controls.Add(Me.TabPage1)
        Me.Tab_RSFMain.Controls.Add(Me.ConditionRange)
        Me.Tab_RSFMain.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.Tab_RSFMain.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.Tab_RSFMain.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.Tab_RSFMain.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.Tab_RSFMain.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.Tab_RSFMain.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.Tab_RSFMain.DisplayStyleProvider.FocusTrack = False
        Me.Tab_RSFMain.DisplayStyleProvider.HotTrack = True
        Me.Tab_RSFMain.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Tab_RSFMain.DisplayStyleProvider.Opacity = 1.0!
        Me.Tab_RSFMain.DisplayStyleProvider.Overlap = 16
        Me.Tab_RSFMain.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.Tab_RSFMain.DisplayStyleProvider.Radius = 16
        Me.Tab_RSFMain.DisplayStyleProvider.ShowTabCloser = False
        Me.Tab_RSFMain.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.Tab_RSFMain.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.Tab_RSFMain.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.Tab_RSFMain.HotTrack = True
        Me.Tab_RSFMain.Location = New System.Drawing.Point(5, 5)
        Me.Tab_RSFMain.Margin = New System.Windows.Forms.Padding(4)
        Me.Tab_RSFMain.Name = "Tab_RSFMain"
        Me.Tab_RSFMain.SelectedIndex = 0
        Me.Tab_RSFMain.Size = New System.Drawing.Size(543, 485)
        Me.Tab_RSFMain.TabIndex = 12
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlClassifyInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.Label14)
        Me.Input.Controls.Add(Me.Label13)
        Me.Input.Controls.Add(Me.Label12)
        Me.Input.Controls.Add(Me.GroupBox3)
        Me.Input.Controls.Add(Me.Chk_RSF_SelectAll)
        Me.Input.Controls.Add(Me.Label8)
        Me.Input.Controls.Add(Me.Label11)
        Me.Input.Controls.Add(Me.Label9)
        Me.Input.Controls.Add(Me.Label7)
        Me.Input.Controls.Add(Me.Label6)
        Me.Input.Controls.Add(Me.GroupBox1)
        Me.Input.Controls.Add(Me.Grp_RsfFieldSort)
        Me.Input.Controls.Add(Me.Grp_NumFieldSort)
        Me.Input.Controls.Add(Me.grp_DisplaySortOPtion)
        Me.Input.Controls.Add(Me.Cbo_NumericField)
        Me.Input.Controls.Add(Me.Label4)
        Me.Input.Controls.Add(Me.Label3)
        Me.Input.Controls.Add(Me.cbo_MVFField)
        Me.Input.Location = New System.Drawing.Point(4, 30)
        Me.Input.Margin = New System.Windows.Forms.Padding(4)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(4)
        Me.Input.Size = New System.Drawing.Size(535, 451)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(5, 290)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 17)
        Me.Label14.TabIndex = 64
        Me.Label14.Text = "STEP 5:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(131, 240)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(102, 17)
        Me.Label13.TabIndex = 63
        Me.Label13.Text = "Result Option :"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(125, 192)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(108, 17)
        Me.Label12.TabIndex = 62
        Me.Label12.Text = "Display Option :"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Chk_Rng200)
        Me.GroupBox3.Controls.Add(Me.Chk_Rng100To200)
        Me.GroupBox3.Controls.Add(Me.Chk_Rng75To100)
        Me.GroupBox3.Controls.Add(Me.Chk_Rng50To75)
        Me.GroupBox3.Controls.Add(Me.Chk_Rng25To50)
        Me.GroupBox3.Controls.Add(Me.Chk_Rng0To25)
        Me.GroupBox3.Location = New System.Drawing.Point(249, 279)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(264, 140)
        Me.GroupBox3.TabIndex = 61
        Me.GroupBox3.TabStop = False
        '
        'Chk_Rng200
        '
        Me.Chk_Rng200.AutoSize = True
        Me.Chk_Rng200.Location = New System.Drawing.Point(12, 112)
        Me.Chk_Rng200.Name = "Chk_Rng200"
        Me.Chk_Rng200.Size = New System.Drawing.Size(108, 21)
        Me.Chk_Rng200.TabIndex = 5
        Me.Chk_Rng200.Text = "Range >200"
        Me.Chk_Rng200.UseVisualStyleBackColor = True
        '
        'Chk_Rng100To200
        '
        Me.Chk_Rng100To200.AutoSize = True
        Me.Chk_Rng100To200.Location = New System.Drawing.Point(12, 92)
        Me.Chk_Rng100To200.Name = "Chk_Rng100To200"
        Me.Chk_Rng100To200.Size = New System.Drawing.Size(173, 21)
        Me.Chk_Rng100To200.TabIndex = 4
        Me.Chk_Rng100To200.Text = "Range >100 To <=200"
        Me.Chk_Rng100To200.UseVisualStyleBackColor = True
        '
        'Chk_Rng75To100
        '
        Me.Chk_Rng75To100.AutoSize = True
        Me.Chk_Rng75To100.Location = New System.Drawing.Point(12, 72)
        Me.Chk_Rng75To100.Name = "Chk_Rng75To100"
        Me.Chk_Rng75To100.Size = New System.Drawing.Size(165, 21)
        Me.Chk_Rng75To100.TabIndex = 3
        Me.Chk_Rng75To100.Text = "Range >75 To <=100"
        Me.Chk_Rng75To100.UseVisualStyleBackColor = True
        '
        'Chk_Rng50To75
        '
        Me.Chk_Rng50To75.AutoSize = True
        Me.Chk_Rng50To75.Location = New System.Drawing.Point(12, 52)
        Me.Chk_Rng50To75.Name = "Chk_Rng50To75"
        Me.Chk_Rng50To75.Size = New System.Drawing.Size(157, 21)
        Me.Chk_Rng50To75.TabIndex = 2
        Me.Chk_Rng50To75.Text = "Range >50 To <=75"
        Me.Chk_Rng50To75.UseVisualStyleBackColor = True
        '
        'Chk_Rng25To50
        '
        Me.Chk_Rng25To50.AutoSize = True
        Me.Chk_Rng25To50.Location = New System.Drawing.Point(12, 32)
        Me.Chk_Rng25To50.Name = "Chk_Rng25To50"
        Me.Chk_Rng25To50.Size = New System.Drawing.Size(157, 21)
        Me.Chk_Rng25To50.TabIndex = 1
        Me.Chk_Rng25To50.Text = "Range >25 To <=50"
        Me.Chk_Rng25To50.UseVisualStyleBackColor = True
        '
        'Chk_Rng0To25
        '
        Me.Chk_Rng0To25.AutoSize = True
        Me.Chk_Rng0To25.Location = New System.Drawing.Point(12, 12)
        Me.Chk_Rng0To25.Name = "Chk_Rng0To25"
        Me.Chk_Rng0To25.Size = New System.Drawing.Size(149, 21)
        Me.Chk_Rng0To25.TabIndex = 0
        Me.Chk_Rng0To25.Text = "Range >0 To <=25"
        Me.Chk_Rng0To25.UseVisualStyleBackColor = True
        '
        'Chk_RSF_SelectAll
        '
        Me.Chk_RSF_SelectAll.AutoSize = True
        Me.Chk_RSF_SelectAll.Location = New System.Drawing.Point(261, 423)
        Me.Chk_RSF_SelectAll.Name = "Chk_RSF_SelectAll"
        Me.Chk_RSF_SelectAll.Size = New System.Drawing.Size(88, 21)
        Me.Chk_RSF_SelectAll.TabIndex = 60
        Me.Chk_RSF_SelectAll.Text = "Select All"
        Me.Chk_RSF_SelectAll.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(5, 192)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 17)
        Me.Label8.TabIndex = 44
        Me.Label8.Text = "STEP 3:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(69, 290)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(164, 17)
        Me.Label11.TabIndex = 58
        Me.Label11.Text = "Relative Size Factor(%) :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(5, 240)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 17)
        Me.Label9.TabIndex = 45
        Me.Label9.Text = "STEP 4:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(5, 105)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 17)
        Me.Label7.TabIndex = 43
        Me.Label7.Text = "STEP 2:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(5, 25)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 17)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "STEP 1:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rb_Low)
        Me.GroupBox1.Controls.Add(Me.Rb_High)
        Me.GroupBox1.Location = New System.Drawing.Point(250, 228)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(266, 35)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        '
        'Rb_Low
        '
        Me.Rb_Low.AutoSize = True
        Me.Rb_Low.Location = New System.Drawing.Point(150, 10)
        Me.Rb_Low.Margin = New System.Windows.Forms.Padding(4)
        Me.Rb_Low.Name = "Rb_Low"
        Me.Rb_Low.Size = New System.Drawing.Size(54, 21)
        Me.Rb_Low.TabIndex = 18
        Me.Rb_Low.Text = "Low"
        Me.Rb_Low.UseVisualStyleBackColor = True
        '
        'Rb_High
        '
        Me.Rb_High.AutoSize = True
        Me.Rb_High.Checked = True
        Me.Rb_High.Location = New System.Drawing.Point(11, 10)
        Me.Rb_High.Margin = New System.Windows.Forms.Padding(4)
        Me.Rb_High.Name = "Rb_High"
        Me.Rb_High.Size = New System.Drawing.Size(58, 21)
        Me.Rb_High.TabIndex = 17
        Me.Rb_High.TabStop = True
        Me.Rb_High.Text = "High"
        Me.Rb_High.UseVisualStyleBackColor = True
        '
        'Grp_RsfFieldSort
        '
        Me.Grp_RsfFieldSort.Controls.Add(Me.rb_PriDescending)
        Me.Grp_RsfFieldSort.Controls.Add(Me.rb_PriAscending)
        Me.Grp_RsfFieldSort.Location = New System.Drawing.Point(249, 53)
        Me.Grp_RsfFieldSort.Margin = New System.Windows.Forms.Padding(4)
        Me.Grp_RsfFieldSort.Name = "Grp_RsfFieldSort"
        Me.Grp_RsfFieldSort.Padding = New System.Windows.Forms.Padding(4)
        Me.Grp_RsfFieldSort.Size = New System.Drawing.Size(264, 35)
        Me.Grp_RsfFieldSort.TabIndex = 14
        Me.Grp_RsfFieldSort.TabStop = False
        Me.Grp_RsfFieldSort.Visible = False
        '
        'rb_PriDescending
        '
        Me.rb_PriDescending.AutoSize = True
        Me.rb_PriDescending.Location = New System.Drawing.Point(148, 11)
        Me.rb_PriDescending.Margin = New System.Windows.Forms.Padding(4)
        Me.rb_PriDescending.Name = "rb_PriDescending"
        Me.rb_PriDescending.Size = New System.Drawing.Size(104, 21)
        Me.rb_PriDescending.TabIndex = 12
        Me.rb_PriDescending.Text = "Descending"
        Me.rb_PriDescending.UseVisualStyleBackColor = True
        '
        'rb_PriAscending
        '
        Me.rb_PriAscending.AutoSize = True
        Me.rb_PriAscending.Checked = True
        Me.rb_PriAscending.Location = New System.Drawing.Point(9, 11)
        Me.rb_PriAscending.Margin = New System.Windows.Forms.Padding(4)
        Me.rb_PriAscending.Name = "rb_PriAscending"
        Me.rb_PriAscending.Size = New System.Drawing.Size(95, 21)
        Me.rb_PriAscending.TabIndex = 11
        Me.rb_PriAscending.TabStop = True
        Me.rb_PriAscending.Text = "Ascending"
        Me.rb_PriAscending.UseVisualStyleBackColor = True
        '
        'Grp_NumFieldSort
        '
        Me.Grp_NumFieldSort.Controls.Add(Me.rb_TrColAsc)
        Me.Grp_NumFieldSort.Controls.Add(Me.rb_TrColDesc)
        Me.Grp_NumFieldSort.Location = New System.Drawing.Point(249, 136)
        Me.Grp_NumFieldSort.Margin = New System.Windows.Forms.Padding(4)
        Me.Grp_NumFieldSort.Name = "Grp_NumFieldSort"
        Me.Grp_NumFieldSort.Padding = New System.Windows.Forms.Padding(4)
        Me.Grp_NumFieldSort.Size = New System.Drawing.Size(264, 35)
        Me.Grp_NumFieldSort.TabIndex = 13
        Me.Grp_NumFieldSort.TabStop = False
        Me.Grp_NumFieldSort.Visible = False
        '
        'rb_TrColAsc
        '
        Me.rb_TrColAsc.AutoSize = True
        Me.rb_TrColAsc.Location = New System.Drawing.Point(12, 10)
        Me.rb_TrColAsc.Margin = New System.Windows.Forms.Padding(4)
        Me.rb_TrColAsc.Name = "rb_TrColAsc"
        Me.rb_TrColAsc.Size = New System.Drawing.Size(95, 21)
        Me.rb_TrColAsc.TabIndex = 9
        Me.rb_TrColAsc.Text = "Ascending"
        Me.rb_TrColAsc.UseVisualStyleBackColor = True
        '
        'rb_TrColDesc
        '
        Me.rb_TrColDesc.AutoSize = True
        Me.rb_TrColDesc.Checked = True
        Me.rb_TrColDesc.Location = New System.Drawing.Point(151, 10)
        Me.rb_TrColDesc.Margin = New System.Windows.Forms.Padding(4)
        Me.rb_TrColDesc.Name = "rb_TrColDesc"
        Me.rb_TrColDesc.Size = New System.Drawing.Size(104, 21)
        Me.rb_TrColDesc.TabIndex = 10
        Me.rb_TrColDesc.TabStop = True
        Me.rb_TrColDesc.Text = "Descending"
        Me.rb_TrColDesc.UseVisualStyleBackColor = True
        '
        'grp_DisplaySortOPtion
        '
        Me.grp_DisplaySortOPtion.Controls.Add(Me.Rb_Descending)
        Me.grp_DisplaySortOPtion.Controls.Add(Me.Rb_Ascending)
        Me.grp_DisplaySortOPtion.Location = New System.Drawing.Point(249, 182)
        Me.grp_DisplaySortOPtion.Margin = New System.Windows.Forms.Padding(4)
        Me.grp_DisplaySortOPtion.Name = "grp_DisplaySortOPtion"
        Me.grp_DisplaySortOPtion.Padding = New System.Windows.Forms.Padding(4)
        Me.grp_DisplaySortOPtion.Size = New System.Drawing.Size(266, 35)
        Me.grp_DisplaySortOPtion.TabIndex = 6
        Me.grp_DisplaySortOPtion.TabStop = False
        Me.grp_DisplaySortOPtion.Visible = False
        '
        'Rb_Descending
        '
        Me.Rb_Descending.AutoSize = True
        Me.Rb_Descending.Checked = True
        Me.Rb_Descending.Location = New System.Drawing.Point(151, 10)
        Me.Rb_Descending.Margin = New System.Windows.Forms.Padding(4)
        Me.Rb_Descending.Name = "Rb_Descending"
        Me.Rb_Descending.Size = New System.Drawing.Size(104, 21)
        Me.Rb_Descending.TabIndex = 8
        Me.Rb_Descending.TabStop = True
        Me.Rb_Descending.Text = "Descending"
        Me.Rb_Descending.UseVisualStyleBackColor = True
        '
        'Rb_Ascending
        '
        Me.Rb_Ascending.AutoSize = True
        Me.Rb_Ascending.Location = New System.Drawing.Point(12, 10)
        Me.Rb_Ascending.Margin = New System.Windows.Forms.Padding(4)
        Me.Rb_Ascending.Name = "Rb_Ascending"
        Me.Rb_Ascending.Size = New System.Drawing.Size(95, 21)
        Me.Rb_Ascending.TabIndex = 7
        Me.Rb_Ascending.Text = "Ascending"
        Me.Rb_Ascending.UseVisualStyleBackColor = True
        '
        'Cbo_NumericField
        '
        Me.Cbo_NumericField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_NumericField.FormattingEnabled = True
        Me.Cbo_NumericField.Location = New System.Drawing.Point(249, 105)
        Me.Cbo_NumericField.Margin = New System.Windows.Forms.Padding(4)
        Me.Cbo_NumericField.Name = "Cbo_NumericField"
        Me.Cbo_NumericField.Size = New System.Drawing.Size(263, 24)
        Me.Cbo_NumericField.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(88, 105)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(145, 17)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Select Numeric Field :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(113, 26)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 17)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Select RSF Field :"
        '
        'cbo_MVFField
        '
        Me.cbo_MVFField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_MVFField.FormattingEnabled = True
        Me.cbo_MVFField.Location = New System.Drawing.Point(249, 22)
        Me.cbo_MVFField.Margin = New System.Windows.Forms.Padding(4)
        Me.cbo_MVFField.Name = "cbo_MVFField"
        Me.cbo_MVFField.Size = New System.Drawing.Size(263, 24)
        Me.cbo_MVFField.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Grp_SelPos)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.grp_Selworksheet)
        Me.TabPage2.Controls.Add(Me.Chk_SelectAll)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.grp_TrResultOption)
        Me.TabPage2.Controls.Add(Me.Grp_Sparklines)
        Me.TabPage2.Controls.Add(Me.Grp_ChartOptions)
        Me.TabPage2.Location = New System.Drawing.Point(4, 30)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(535, 451)
        Me.TabPage2.TabIndex = 4
        Me.TabPage2.Text = "Options"
        '
        'Grp_SelPos
        '
        Me.Grp_SelPos.Controls.Add(Me.rb_BelowData)
        Me.Grp_SelPos.Controls.Add(Me.rb_RightofData)
        Me.Grp_SelPos.Location = New System.Drawing.Point(8, 353)
        Me.Grp_SelPos.Margin = New System.Windows.Forms.Padding(4)
        Me.Grp_SelPos.Name = "Grp_SelPos"
        Me.Grp_SelPos.Padding = New System.Windows.Forms.Padding(4)
        Me.Grp_SelPos.Size = New System.Drawing.Size(516, 55)
        Me.Grp_SelPos.TabIndex = 86
        Me.Grp_SelPos.TabStop = False
        Me.Grp_SelPos.Text = "Chart Position :"
        Me.Grp_SelPos.Visible = False
        '
        'rb_BelowData
        '
        Me.rb_BelowData.AutoSize = True
        Me.rb_BelowData.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_BelowData.Location = New System.Drawing.Point(305, 20)
        Me.rb_BelowData.Margin = New System.Windows.Forms.Padding(4)
        Me.rb_BelowData.Name = "rb_BelowData"
        Me.rb_BelowData.Size = New System.Drawing.Size(100, 21)
        Me.rb_BelowData.TabIndex = 1
        Me.rb_BelowData.Text = "Below Data"
        Me.rb_BelowData.UseVisualStyleBackColor = True
        '
        'rb_RightofData
        '
        Me.rb_RightofData.AutoSize = True
        Me.rb_RightofData.Checked = True
        Me.rb_RightofData.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_RightofData.Location = New System.Drawing.Point(168, 20)
        Me.rb_RightofData.Margin = New System.Windows.Forms.Padding(4)
        Me.rb_RightofData.Name = "rb_RightofData"
        Me.rb_RightofData.Size = New System.Drawing.Size(112, 21)
        Me.rb_RightofData.TabIndex = 0
        Me.rb_RightofData.TabStop = True
        Me.rb_RightofData.Text = "Right of Data"
        Me.rb_RightofData.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rb_SparkLine)
        Me.GroupBox2.Controls.Add(Me.rb_Chart)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 181)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(419, 39)
        Me.GroupBox2.TabIndex = 90
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Display Options :"
        '
        'rb_SparkLine
        '
        Me.rb_SparkLine.AutoSize = True
        Me.rb_SparkLine.Checked = True
        Me.rb_SparkLine.Location = New System.Drawing.Point(168, 12)
        Me.rb_SparkLine.Margin = New System.Windows.Forms.Padding(4)
        Me.rb_SparkLine.Name = "rb_SparkLine"
        Me.rb_SparkLine.Size = New System.Drawing.Size(95, 21)
        Me.rb_SparkLine.TabIndex = 7
        Me.rb_SparkLine.TabStop = True
        Me.rb_SparkLine.Text = "Sparklines"
        Me.rb_SparkLine.UseVisualStyleBackColor = True
        '
        'rb_Chart
        '
        Me.rb_Chart.AutoSize = True
        Me.rb_Chart.Location = New System.Drawing.Point(305, 12)
        Me.rb_Chart.Margin = New System.Windows.Forms.Padding(4)
        Me.rb_Chart.Name = "rb_Chart"
        Me.rb_Chart.Size = New System.Drawing.Size(63, 21)
        Me.rb_Chart.TabIndex = 8
        Me.rb_Chart.Text = "Chart"
        Me.rb_Chart.UseVisualStyleBackColor = True
        '
        'grp_Selworksheet
        '
        Me.grp_Selworksheet.Controls.Add(Me.rb_newsheet)
        Me.grp_Selworksheet.Controls.Add(Me.rb_Activesheet)
        Me.grp_Selworksheet.Location = New System.Drawing.Point(8, 292)
        Me.grp_Selworksheet.Margin = New System.Windows.Forms.Padding(4)
        Me.grp_Selworksheet.Name = "grp_Selworksheet"
        Me.grp_Selworksheet.Padding = New System.Windows.Forms.Padding(4)
        Me.grp_Selworksheet.Size = New System.Drawing.Size(516, 54)
        Me.grp_Selworksheet.TabIndex = 85
        Me.grp_Selworksheet.TabStop = False
        Me.grp_Selworksheet.Text = "Select Worksheet :"
        Me.grp_Selworksheet.Visible = False
        '
        'rb_newsheet
        '
        Me.rb_newsheet.AutoSize = True
        Me.rb_newsheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_newsheet.Location = New System.Drawing.Point(305, 21)
        Me.rb_newsheet.Margin = New System.Windows.Forms.Padding(4)
        Me.rb_newsheet.Name = "rb_newsheet"
        Me.rb_newsheet.Size = New System.Drawing.Size(97, 21)
        Me.rb_newsheet.TabIndex = 1
        Me.rb_newsheet.Text = "New Sheet"
        Me.rb_newsheet.UseVisualStyleBackColor = True
        '
        'rb_Activesheet
        '
        Me.rb_Activesheet.AutoSize = True
        Me.rb_Activesheet.Checked = True
        Me.rb_Activesheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rb_Activesheet.Location = New System.Drawing.Point(168, 21)
        Me.rb_Activesheet.Margin = New System.Windows.Forms.Padding(4)
        Me.rb_Activesheet.Name = "rb_Activesheet"
        Me.rb_Activesheet.Size = New System.Drawing.Size(108, 21)
        Me.rb_Activesheet.TabIndex = 0
        Me.rb_Activesheet.TabStop = True
        Me.rb_Activesheet.Text = "Active Sheet"
        Me.rb_Activesheet.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_SelectAll.Location = New System.Drawing.Point(435, 180)
        Me.Chk_SelectAll.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(88, 21)
        Me.Chk_SelectAll.TabIndex = 88
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Chk_MVF)
        Me.GroupBox4.Controls.Add(Me.Chk_Maximum)
        Me.GroupBox4.Controls.Add(Me.Chk_Minimum)
        Me.GroupBox4.Controls.Add(Me.Chk_Average)
        Me.GroupBox4.Controls.Add(Me.Chk_Sum)
        Me.GroupBox4.Controls.Add(Me.Chk_Count)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 113)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox4.Size = New System.Drawing.Size(516, 59)
        Me.GroupBox4.TabIndex = 87
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Statistics :"
        '
        'Chk_MVF
        '
        Me.Chk_MVF.AutoSize = True
        Me.Chk_MVF.Location = New System.Drawing.Point(443, 23)
        Me.Chk_MVF.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_MVF.Name = "Chk_MVF"
        Me.Chk_MVF.Size = New System.Drawing.Size(58, 21)
        Me.Chk_MVF.TabIndex = 6
        Me.Chk_MVF.Text = "MVF"
        Me.Chk_MVF.UseVisualStyleBackColor = True
        '
        'Chk_Maximum
        '
        Me.Chk_Maximum.AutoSize = True
        Me.Chk_Maximum.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Maximum.Location = New System.Drawing.Point(369, 23)
        Me.Chk_Maximum.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_Maximum.Name = "Chk_Maximum"
        Me.Chk_Maximum.Size = New System.Drawing.Size(59, 21)
        Me.Chk_Maximum.TabIndex = 4
        Me.Chk_Maximum.Text = "Max."
        Me.Chk_Maximum.UseVisualStyleBackColor = True
        '
        'Chk_Minimum
        '
        Me.Chk_Minimum.AutoSize = True
        Me.Chk_Minimum.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Minimum.Location = New System.Drawing.Point(295, 23)
        Me.Chk_Minimum.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_Minimum.Name = "Chk_Minimum"
        Me.Chk_Minimum.Size = New System.Drawing.Size(56, 21)
        Me.Chk_Minimum.TabIndex = 3
        Me.Chk_Minimum.Text = "Min."
        Me.Chk_Minimum.UseVisualStyleBackColor = True
        '
        'Chk_Average
        '
        Me.Chk_Average.AutoSize = True
        Me.Chk_Average.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Average.Location = New System.Drawing.Point(196, 23)
        Me.Chk_Average.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_Average.Name = "Chk_Average"
        Me.Chk_Average.Size = New System.Drawing.Size(83, 21)
        Me.Chk_Average.TabIndex = 2
        Me.Chk_Average.Text = "Average"
        Me.Chk_Average.UseVisualStyleBackColor = True
        '
        'Chk_Sum
        '
        Me.Chk_Sum.AutoSize = True
        Me.Chk_Sum.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Sum.Location = New System.Drawing.Point(123, 23)
        Me.Chk_Sum.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_Sum.Name = "Chk_Sum"
        Me.Chk_Sum.Size = New System.Drawing.Size(58, 21)
        Me.Chk_Sum.TabIndex = 1
        Me.Chk_Sum.Text = "Sum"
        Me.Chk_Sum.UseVisualStyleBackColor = True
        '
        'Chk_Count
        '
        Me.Chk_Count.AutoSize = True
        Me.Chk_Count.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Count.Location = New System.Drawing.Point(43, 23)
        Me.Chk_Count.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_Count.Name = "Chk_Count"
        Me.Chk_Count.Size = New System.Drawing.Size(67, 21)
        Me.Chk_Count.TabIndex = 0
        Me.Chk_Count.Text = "Count"
        Me.Chk_Count.UseVisualStyleBackColor = True
        '
        'grp_TrResultOption
        '
        Me.grp_TrResultOption.Controls.Add(Me.Chk_Variances)
        Me.grp_TrResultOption.Controls.Add(Me.Chk_Count_Occurrence)
        Me.grp_TrResultOption.Controls.Add(Me.txt_Resultcondition)
        Me.grp_TrResultOption.Controls.Add(Me.txt_TrConditionVal)
        Me.grp_TrResultOption.Location = New System.Drawing.Point(8, 12)
        Me.grp_TrResultOption.Margin = New System.Windows.Forms.Padding(4)
        Me.grp_TrResultOption.Name = "grp_TrResultOption"
        Me.grp_TrResultOption.Padding = New System.Windows.Forms.Padding(4)
        Me.grp_TrResultOption.Size = New System.Drawing.Size(516, 92)
        Me.grp_TrResultOption.TabIndex = 9
        Me.grp_TrResultOption.TabStop = False
        Me.grp_TrResultOption.Text = "Result Conditions/Options :"
        Me.grp_TrResultOption.Visible = False
        '
        'Chk_Variances
        '
        Me.Chk_Variances.AutoSize = True
        Me.Chk_Variances.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Variances.Location = New System.Drawing.Point(80, 55)
        Me.Chk_Variances.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_Variances.Name = "Chk_Variances"
        Me.Chk_Variances.Size = New System.Drawing.Size(179, 21)
        Me.Chk_Variances.TabIndex = 55
        Me.Chk_Variances.Text = "Values (Variance %) > :"
        Me.Chk_Variances.UseVisualStyleBackColor = True
        '
        'Chk_Count_Occurrence
        '
        Me.Chk_Count_Occurrence.AutoSize = True
        Me.Chk_Count_Occurrence.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Count_Occurrence.Location = New System.Drawing.Point(81, 23)
        Me.Chk_Count_Occurrence.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_Count_Occurrence.Name = "Chk_Count_Occurrence"
        Me.Chk_Count_Occurrence.Size = New System.Drawing.Size(175, 21)
        Me.Chk_Count_Occurrence.TabIndex = 54
        Me.Chk_Count_Occurrence.Text = "Count (Occurrence) > :"
        Me.Chk_Count_Occurrence.UseVisualStyleBackColor = True
        '
        'txt_Resultcondition
        '
        Me.txt_Resultcondition.Location = New System.Drawing.Point(279, 55)
        Me.txt_Resultcondition.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_Resultcondition.Name = "txt_Resultcondition"
        Me.txt_Resultcondition.Size = New System.Drawing.Size(105, 22)
        Me.txt_Resultcondition.TabIndex = 49
        '
        'txt_TrConditionVal
        '
        Me.txt_TrConditionVal.Location = New System.Drawing.Point(279, 23)
        Me.txt_TrConditionVal.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_TrConditionVal.Name = "txt_TrConditionVal"
        Me.txt_TrConditionVal.Size = New System.Drawing.Size(105, 22)
        Me.txt_TrConditionVal.TabIndex = 1
        '
        'Grp_Sparklines
        '
        Me.Grp_Sparklines.Controls.Add(Me.rb_winLoss)
        Me.Grp_Sparklines.Controls.Add(Me.rb_Column)
        Me.Grp_Sparklines.Controls.Add(Me.rb_Lines)
        Me.Grp_Sparklines.Location = New System.Drawing.Point(8, 228)
        Me.Grp_Sparklines.Margin = New System.Windows.Forms.Padding(4)
        Me.Grp_Sparklines.Name = "Grp_Sparklines"
        Me.Grp_Sparklines.Padding = New System.Windows.Forms.Padding(4)
        Me.Grp_Sparklines.Size = New System.Drawing.Size(516, 57)
        Me.Grp_Sparklines.TabIndex = 80
        Me.Grp_Sparklines.TabStop = False
        Me.Grp_Sparklines.Text = "Select Type :"
        '
        'rb_winLoss
        '
        Me.rb_winLoss.AutoSize = True
        Me.rb_winLoss.Location = New System.Drawing.Point(341, 26)
        Me.rb_winLoss.Margin = New System.Windows.Forms.Padding(4)
        Me.rb_winLoss.Name = "rb_winLoss"
        Me.rb_winLoss.Size = New System.Drawing.Size(95, 21)
        Me.rb_winLoss.TabIndex = 2
        Me.rb_winLoss.TabStop = True
        Me.rb_winLoss.Text = "Win / Loss"
        Me.rb_winLoss.UseVisualStyleBackColor = True
        '
        'rb_Column
        '
        Me.rb_Column.AutoSize = True
        Me.rb_Column.Location = New System.Drawing.Point(207, 26)
        Me.rb_Column.Margin = New System.Windows.Forms.Padding(4)
        Me.rb_Column.Name = "rb_Column"
        Me.rb_Column.Size = New System.Drawing.Size(76, 21)
        Me.rb_Column.TabIndex = 1
        Me.rb_Column.TabStop = True
        Me.rb_Column.Text = "Column"
        Me.rb_Column.UseVisualStyleBackColor = True
        '
        'rb_Lines
        '
        Me.rb_Lines.AutoSize = True
        Me.rb_Lines.Checked = True
        Me.rb_Lines.Location = New System.Drawing.Point(81, 26)
        Me.rb_Lines.Margin = New System.Windows.Forms.Padding(4)
        Me.rb_Lines.Name = "rb_Lines"
        Me.rb_Lines.Size = New System.Drawing.Size(56, 21)
        Me.rb_Lines.TabIndex = 0
        Me.rb_Lines.TabStop = True
        Me.rb_Lines.Text = "Line"
        Me.rb_Lines.UseVisualStyleBackColor = True
        '
        'Grp_ChartOptions
        '
        Me.Grp_ChartOptions.Controls.Add(Me.Rb_DisplayForm)
        Me.Grp_ChartOptions.Controls.Add(Me.Rb_WorkSheet)
        Me.Grp_ChartOptions.Location = New System.Drawing.Point(8, 228)
        Me.Grp_ChartOptions.Margin = New System.Windows.Forms.Padding(4)
        Me.Grp_ChartOptions.Name = "Grp_ChartOptions"
        Me.Grp_ChartOptions.Padding = New System.Windows.Forms.Padding(4)
        Me.Grp_ChartOptions.Size = New System.Drawing.Size(516, 57)
        Me.Grp_ChartOptions.TabIndex = 89
        Me.Grp_ChartOptions.TabStop = False
        Me.Grp_ChartOptions.Text = "Chart Options :"
        Me.Grp_ChartOptions.Visible = False
        '
        'Rb_DisplayForm
        '
        Me.Rb_DisplayForm.AutoSize = True
        Me.Rb_DisplayForm.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_DisplayForm.Location = New System.Drawing.Point(305, 23)
        Me.Rb_DisplayForm.Margin = New System.Windows.Forms.Padding(4)
        Me.Rb_DisplayForm.Name = "Rb_DisplayForm"
        Me.Rb_DisplayForm.Size = New System.Drawing.Size(111, 21)
        Me.Rb_DisplayForm.TabIndex = 1
        Me.Rb_DisplayForm.Text = "Display Form"
        Me.Rb_DisplayForm.UseVisualStyleBackColor = True
        '
        'Rb_WorkSheet
        '
        Me.Rb_WorkSheet.AutoSize = True
        Me.Rb_WorkSheet.Checked = True
        Me.Rb_WorkSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_WorkSheet.Location = New System.Drawing.Point(168, 23)
        Me.Rb_WorkSheet.Margin = New System.Windows.Forms.Padding(4)
        Me.Rb_WorkSheet.Name = "Rb_WorkSheet"
        Me.Rb_WorkSheet.Size = New System.Drawing.Size(97, 21)
        Me.Rb_WorkSheet.TabIndex = 0
        Me.Rb_WorkSheet.TabStop = True
        Me.Rb_WorkSheet.Text = "Worksheet"
        Me.Rb_WorkSheet.UseVisualStyleBackColor = True
        '
        'grpBy
        '
        Me.grpBy.BackColor = System.Drawing.SystemColors.Window
        Me.grpBy.Controls.Add(Me.GrpBoxGroupOn)
        Me.grpBy.Location = New System.Drawing.Point(4, 30)
        Me.grpBy.Margin = New System.Windows.Forms.Padding(4)
        Me.grpBy.Name = "grpBy"
        Me.grpBy.Size = New System.Drawing.Size(535, 451)
        Me.grpBy.TabIndex = 2
        Me.grpBy.Text = "Group By"
        '
        'GrpBoxGroupOn
        '
        Me.GrpBoxGroupOn.BackColor = System.Drawing.SystemColors.Control
        Me.GrpBoxGroupOn.Controls.Add(Me.Label1)
        Me.GrpBoxGroupOn.Controls.Add(Me.lstGrpSelFlds)
        Me.GrpBoxGroupOn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxGroupOn.Location = New System.Drawing.Point(0, 0)
        Me.GrpBoxGroupOn.Margin = New System.Windows.Forms.Padding(4)
        Me.GrpBoxGroupOn.Name = "GrpBoxGroupOn"
        Me.GrpBoxGroupOn.Padding = New System.Windows.Forms.Padding(4)
        Me.GrpBoxGroupOn.Size = New System.Drawing.Size(535, 451)
        Me.GrpBoxGroupOn.TabIndex = 2
        Me.GrpBoxGroupOn.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(27, 21)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 17)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "Selected Fields:"
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.CheckOnClick = True
        Me.lstGrpSelFlds.FormattingEnabled = True
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(31, 52)
        Me.lstGrpSelFlds.Margin = New System.Windows.Forms.Padding(4)
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(453, 242)
        Me.lstGrpSelFlds.TabIndex = 37
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Lst_SelInputFld)
        Me.TabPage1.Location = New System.Drawing.Point(4, 30)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(535, 451)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "Select Fields"
        '
        'Chk_LstSelFldSelAll
        '
        Me.Chk_LstSelFldSelAll.AutoSize = True
        Me.Chk_LstSelFldSelAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_LstSelFldSelAll.Location = New System.Drawing.Point(35, 281)
        Me.Chk_LstSelFldSelAll.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.Size = New System.Drawing.Size(88, 21)
        Me.Chk_LstSelFldSelAll.TabIndex = 41
        Me.Chk_LstSelFldSelAll.Text = "Select &All"
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(31, 28)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 17)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Selected Fields:"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(35, 59)
        Me.Lst_SelInputFld.Margin = New System.Windows.Forms.Padding(4)
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(453, 191)
        Me.Lst_SelInputFld.TabIndex = 39
        '
        'ConditionRange
        '
        Me.ConditionRange.AccessibleName = "tabCtrlClassifyConditionRange"
        Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
        Me.ConditionRange.Controls.Add(Me.GrpBoxAnalysisClassifyConditionRngedummy)
        Me.ConditionRange.Location = New System.Drawing.Point(4, 30)
        Me.ConditionRange.Margin = New System.Windows.Forms.Padding(4)
        Me.ConditionRange.Name = "ConditionRange"
        Me.ConditionRange.Padding = New System.Windows.Forms.Padding(4)
        Me.ConditionRange.Size = New System.Drawing.Size(535, 451)
        Me.ConditionRange.TabIndex = 1
        Me.ConditionRange.Text = "Condition"
        '
        'GrpBoxAnalysisClassifyConditionRngedummy
        '
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Controls.Add(Me.GrpBoxRangeDummy)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Controls.Add(Me.GrpBoxConditionDummy)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Location = New System.Drawing.Point(40, 11)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Margin = New System.Windows.Forms.Padding(4)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Name = "GrpBoxAnalysisClassifyConditionRngedummy"
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Padding = New System.Windows.Forms.Padding(4)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Size = New System.Drawing.Size(471, 290)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.TabIndex = 0
        Me.GrpBoxAnalysisClassifyConditionRngedummy.TabStop = False
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Controls.Add(Me.Label5)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        Me.Grp_ResultOption.Location = New System.Drawing.Point(11, 494)
        Me.Grp_ResultOption.Margin = New System.Windows.Forms.Padding(4)
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.Padding = New System.Windows.Forms.Padding(4)
        Me.Grp_ResultOption.Size = New System.Drawing.Size(532, 38)
        Me.Grp_ResultOption.TabIndex = 51
        Me.Grp_ResultOption.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 14)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(128, 17)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Display Results In :"
        '
        'Rb_ExcelSheet
        '
        Me.Rb_ExcelSheet.AutoSize = True
        Me.Rb_ExcelSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExcelSheet.Location = New System.Drawing.Point(323, 11)
        Me.Rb_ExcelSheet.Margin = New System.Windows.Forms.Padding(4)
        Me.Rb_ExcelSheet.Name = "Rb_ExcelSheet"
        Me.Rb_ExcelSheet.Size = New System.Drawing.Size(103, 21)
        Me.Rb_ExcelSheet.TabIndex = 1
        Me.Rb_ExcelSheet.Text = "Excel Sheet"
        Me.Rb_ExcelSheet.UseVisualStyleBackColor = True
        '
        'Rb_ResultForm
        '
        Me.Rb_ResultForm.AutoSize = True
        Me.Rb_ResultForm.Checked = True
        Me.Rb_ResultForm.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ResultForm.Location = New System.Drawing.Point(160, 11)
        Me.Rb_ResultForm.Margin = New System.Windows.Forms.Padding(4)
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.Size = New System.Drawing.Size(105, 21)
        Me.Rb_ResultForm.TabIndex = 0
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.Text = "Result Form"
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(119, 538)
        Me.Btn_QuickTip.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(100, 31)
        Me.Btn_QuickTip.TabIndex = 60
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_RSF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(552, 573)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Grp_ResultOption)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.Tab_RSFMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_RSF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relative Size Factor"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_RSFMain.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.Input.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Grp_RsfFieldSort.ResumeLayout(False)
        Me.Grp_RsfFieldSort.PerformLayout()
        Me.Grp_NumFieldSort.ResumeLayout(False)
        Me.Grp_NumFieldSort.PerformLayout()
        Me.grp_DisplaySortOPtion.ResumeLayout(False)
        Me.grp_DisplaySortOPtion.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.Grp_SelPos.ResumeLayout(False)
        Me.Grp_SelPos.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grp_Selworksheet.ResumeLayout(False)
        Me.grp_Selworksheet.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.grp_TrResultOption.ResumeLayout(False)
        Me.grp_TrResultOption.PerformLayout()
        Me.Grp_Sparklines.ResumeLayout(False)
        Me.Grp_Sparklines.PerformLayout()
        Me.Grp_ChartOptions.ResumeLayout(False)
        Me.Grp_ChartOptions.PerformLayout()
        Me.grpBy.ResumeLayout(False)
        Me.GrpBoxGroupOn.ResumeLayout(False)
        Me.GrpBoxGroupOn.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.ResumeLayout(False)
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
