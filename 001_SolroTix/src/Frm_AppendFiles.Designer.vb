Partial Class Frm_AppendFiles
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_AppendFiles))
        Me.txtFrom = New System.Windows.Forms.NumericUpDown()
        Me.OptAll = New System.Windows.Forms.RadioButton()
        Me.GrpBoxConditionDummy = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblEnterQuery = New System.Windows.Forms.Label()
        Me.txtCondition = New System.Windows.Forms.TextBox()
        Me.CmdFX = New System.Windows.Forms.Button()
        Me.Btn_FullDown = New System.Windows.Forms.Button()
        Me.Btn_FullUp = New System.Windows.Forms.Button()
        Me.Btn_Down = New System.Windows.Forms.Button()
        Me.Btn_Up = New System.Windows.Forms.Button()
        Me.Chk_select_All = New System.Windows.Forms.CheckBox()
        Me.ChkLB_AppendFiles = New System.Windows.Forms.CheckedListBox()
        Me.lstSelFlds = New System.Windows.Forms.ListBox()
        Me.lstRelationAppendFiles = New System.Windows.Forms.ListBox()
        Me.lblSecondaryField = New System.Windows.Forms.Label()
        Me.lblPrimaryField = New System.Windows.Forms.Label()
        Me.cboAppendSecondaryFile = New System.Windows.Forms.ComboBox()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.OptRange = New System.Windows.Forms.RadioButton()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.cboAppendPrimaryFile = New System.Windows.Forms.ComboBox()
        Me.GrpBoxRangeDummy = New System.Windows.Forms.GroupBox()
        Me.txtTo = New System.Windows.Forms.NumericUpDown()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.ConditionRange = New System.Windows.Forms.TabPage()
        Me.lblSecondaryFile = New System.Windows.Forms.Label()
        Me.lblPrimaryFile = New System.Windows.Forms.Label()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.SelectFile = New System.Windows.Forms.TabPage()
        Me.Txt_IgnoreNoOfRows = New System.Windows.Forms.TextBox()
        Me.Chk_IgnoreNoOfRows = New System.Windows.Forms.CheckBox()
        Me.Chk_SigleAppendFile = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tabCtrlAppend = New System.Windows.Forms.CustomTabControl()
        Me.MulWorkBook = New System.Windows.Forms.TabPage()
        Me.Chk_MultipleConsolidateColumns = New System.Windows.Forms.CheckBox()
        Me.Chk_WorkBook_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Chlb_MultipleWorkbook2 = New System.Windows.Forms.ComboBox()
        Me.Chk_SourceFile = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Btn_Selectpath = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Txt_FolderPath = New System.Windows.Forms.TextBox()
        Me.Txt_WorkBookName = New System.Windows.Forms.TextBox()
        Me.Rb_ActiveWorkbook = New System.Windows.Forms.RadioButton()
        Me.Rb_NewWorkbook = New System.Windows.Forms.RadioButton()
        Me.Mul_lstSelFlds = New System.Windows.Forms.ListBox()
        Me.Cbo_SecondaryFile = New System.Windows.Forms.ComboBox()
        Me.Cbo_PrimaryFile = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Chlb_MultipleWorkbook = New System.Windows.Forms.CheckedListBox()
        Me.Btn_FullDown1 = New System.Windows.Forms.Button()
        Me.Btn_FullUp1 = New System.Windows.Forms.Button()
        Me.Btn_Down1 = New System.Windows.Forms.Button()
        Me.Btn_Up1 = New System.Windows.Forms.Button()
        Me.Chk_MulSelectAll = New System.Windows.Forms.CheckBox()
        Me.Chlb_WorkshtList = New System.Windows.Forms.CheckedListBox()
        Me.Lst_PrimaryFlds = New System.Windows.Forms.ListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Cbo_ActWorkbook = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DisplayFlds = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Chk_DF_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chlb_DisplayFlds = New System.Windows.Forms.CheckedListBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Chk_IndexSheets = New System.Windows.Forms.CheckBox()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ConditionRange.SuspendLayout()
        Me.SelectFile.SuspendLayout()
        Me.tabCtrlAppend.SuspendLayout()
        Me.MulWorkBook.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.DisplayFlds.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtFrom
        '
        Me.txtFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFrom.Location = New System.Drawing.Point(138, 81)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(66, 20)
        Me.txtFrom.TabIndex = 4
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
        Me.GrpBoxConditionDummy.Controls.Add(Me.Label10)
        Me.GrpBoxConditionDummy.Controls.Add(Me.lblEnterQuery)
        Me.GrpBoxConditionDummy.Controls.Add(Me.txtCondition)
        Me.GrpBoxConditionDummy.Controls.Add(Me.CmdFX)
        Me.GrpBoxConditionDummy.Location = New System.Drawing.Point(49, 59)
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.Size = New System.Drawing.Size(338, 72)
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
        Me.Label10.Location = New System.Drawing.Point(6, 54)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(119, 13)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "(CLICK THIS BUTTON)"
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
        'Btn_FullDown
        '
        Me.Btn_FullDown.FlatAppearance.BorderSize = 0
        Me.Btn_FullDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_FullDown.Image = My.Resources.Resources.FullDown
        Me.Btn_FullDown.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_FullDown.Location = New System.Drawing.Point(406, 249)
        Me.Btn_FullDown.Name = "Btn_FullDown"
        Me.Btn_FullDown.Size = New System.Drawing.Size(27, 27)
        Me.Btn_FullDown.TabIndex = 60
        Me.Btn_FullDown.UseVisualStyleBackColor = True
        '
        'Btn_FullUp
        '
        Me.Btn_FullUp.FlatAppearance.BorderSize = 0
        Me.Btn_FullUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_FullUp.Image = My.Resources.Resources.FullUp
        Me.Btn_FullUp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_FullUp.Location = New System.Drawing.Point(406, 120)
        Me.Btn_FullUp.Name = "Btn_FullUp"
        Me.Btn_FullUp.Size = New System.Drawing.Size(27, 27)
        Me.Btn_FullUp.TabIndex = 59
        Me.Btn_FullUp.UseVisualStyleBackColor = True
        '
        'Btn_Down
        '
        Me.Btn_Down.FlatAppearance.BorderSize = 0
        Me.Btn_Down.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Down.Image = My.Resources.Resources.arrow_down
        Me.Btn_Down.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Down.Location = New System.Drawing.Point(406, 205)
        Me.Btn_Down.Name = "Btn_Down"
        Me.Btn_Down.Size = New System.Drawing.Size(27, 27)
        Me.Btn_Down.TabIndex = 58
        Me.Btn_Down.UseVisualStyleBackColor = True
        '
        'Btn_Up
        '
        Me.Btn_Up.FlatAppearance.BorderSize = 0
        Me.Btn_Up.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Up.Image = My.Resources.Resources.arrow_top
        Me.Btn_Up.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Up.Location = New System.Drawing.Point(406, 163)
        Me.Btn_Up.Name = "Btn_Up"
        Me.Btn_Up.Size = New System.Drawing.Size(27, 27)
        Me.Btn_Up.TabIndex = 57
        Me.Btn_Up.UseVisualStyleBackColor = True
        '
        'Chk_select_All
        '
        Me.Chk_select_All.AutoSize = True
        Me.Chk_select_All.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_select_All.Location = New System.Drawing.Point(246, 307)
        Me.Chk_select_All.Name = "Chk_select_All"
        Me.Chk_select_All.Size = New System.Drawing.Size(70, 17)
        Me.Chk_select_All.TabIndex = 12
        Me.Chk_select_All.Text = "Select All"
        Me.Chk_select_All.UseVisualStyleBackColor = True
        '
        'ChkLB_AppendFiles
        '
        Me.ChkLB_AppendFiles.CheckOnClick = True
        Me.ChkLB_AppendFiles.FormattingEnabled = True
        Me.ChkLB_AppendFiles.Location = New System.Drawing.Point(246, 102)
        Me.ChkLB_AppendFiles.Name = "ChkLB_AppendFiles"
        Me.ChkLB_AppendFiles.Size = New System.Drawing.Size(150, 199)
        Me.ChkLB_AppendFiles.TabIndex = 11
        Me.ChkLB_AppendFiles.ThreeDCheckBoxes = True
        '
        'lstSelFlds
        '
        Me.lstSelFlds.FormattingEnabled = True
        Me.lstSelFlds.Location = New System.Drawing.Point(246, 330)
        Me.lstSelFlds.Name = "lstSelFlds"
        Me.lstSelFlds.Size = New System.Drawing.Size(67, 17)
        Me.lstSelFlds.TabIndex = 10
        Me.lstSelFlds.Visible = False
        '
        'lstRelationAppendFiles
        '
        Me.lstRelationAppendFiles.Enabled = False
        Me.lstRelationAppendFiles.FormattingEnabled = True
        Me.lstRelationAppendFiles.Location = New System.Drawing.Point(48, 102)
        Me.lstRelationAppendFiles.Name = "lstRelationAppendFiles"
        Me.lstRelationAppendFiles.Size = New System.Drawing.Size(150, 199)
        Me.lstRelationAppendFiles.TabIndex = 9
        '
        'lblSecondaryField
        '
        Me.lblSecondaryField.AutoSize = True
        Me.lblSecondaryField.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSecondaryField.Location = New System.Drawing.Point(243, 81)
        Me.lblSecondaryField.Name = "lblSecondaryField"
        Me.lblSecondaryField.Size = New System.Drawing.Size(132, 13)
        Me.lblSecondaryField.TabIndex = 5
        Me.lblSecondaryField.Text = "Matching sheet to Append"
        '
        'lblPrimaryField
        '
        Me.lblPrimaryField.AutoSize = True
        Me.lblPrimaryField.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrimaryField.Location = New System.Drawing.Point(45, 81)
        Me.lblPrimaryField.Name = "lblPrimaryField"
        Me.lblPrimaryField.Size = New System.Drawing.Size(66, 13)
        Me.lblPrimaryField.TabIndex = 4
        Me.lblPrimaryField.Text = "Primary Field"
        '
        'cboAppendSecondaryFile
        '
        Me.cboAppendSecondaryFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAppendSecondaryFile.FormattingEnabled = True
        Me.cboAppendSecondaryFile.Location = New System.Drawing.Point(319, 329)
        Me.cboAppendSecondaryFile.Name = "cboAppendSecondaryFile"
        Me.cboAppendSecondaryFile.Size = New System.Drawing.Size(24, 21)
        Me.cboAppendSecondaryFile.TabIndex = 3
        Me.cboAppendSecondaryFile.Visible = False
        '
        'buttonOK
        '
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(324, 476)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(73, 31)
        Me.buttonOK.TabIndex = 10
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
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
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(403, 476)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(73, 31)
        Me.buttonCancel.TabIndex = 11
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'cboAppendPrimaryFile
        '
        Me.cboAppendPrimaryFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAppendPrimaryFile.FormattingEnabled = True
        Me.cboAppendPrimaryFile.Location = New System.Drawing.Point(174, 28)
        Me.cboAppendPrimaryFile.Name = "cboAppendPrimaryFile"
        Me.cboAppendPrimaryFile.Size = New System.Drawing.Size(211, 21)
        Me.cboAppendPrimaryFile.TabIndex = 2
        '
        'GrpBoxRangeDummy
        '
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptRange)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptAll)
        Me.GrpBoxRangeDummy.Location = New System.Drawing.Point(49, 159)
        Me.GrpBoxRangeDummy.Name = "GrpBoxRangeDummy"
        Me.GrpBoxRangeDummy.Size = New System.Drawing.Size(338, 130)
        Me.GrpBoxRangeDummy.TabIndex = 9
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
        'ConditionRange
        '
        Me.ConditionRange.AccessibleName = "tabCtrlConditionRange"
        Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
        Me.ConditionRange.Controls.Add(Me.GrpBoxRangeDummy)
        Me.ConditionRange.Controls.Add(Me.GrpBoxConditionDummy)
        Me.ConditionRange.Location = New System.Drawing.Point(4, 27)
        Me.ConditionRange.Name = "ConditionRange"
        Me.ConditionRange.Padding = New System.Windows.Forms.Padding(3)
        Me.ConditionRange.Size = New System.Drawing.Size(477, 440)
        Me.ConditionRange.TabIndex = 1
        Me.ConditionRange.Text = "Condition"
        '
        'lblSecondaryFile
        '
        Me.lblSecondaryFile.AutoSize = True
        Me.lblSecondaryFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSecondaryFile.Location = New System.Drawing.Point(246, 352)
        Me.lblSecondaryFile.Name = "lblSecondaryFile"
        Me.lblSecondaryFile.Size = New System.Drawing.Size(140, 13)
        Me.lblSecondaryFile.TabIndex = 1
        Me.lblSecondaryFile.Text = "Secondary Files for Append:"
        Me.lblSecondaryFile.Visible = False
        '
        'lblPrimaryFile
        '
        Me.lblPrimaryFile.AutoSize = True
        Me.lblPrimaryFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrimaryFile.Location = New System.Drawing.Point(49, 28)
        Me.lblPrimaryFile.Name = "lblPrimaryFile"
        Me.lblPrimaryFile.Size = New System.Drawing.Size(96, 13)
        Me.lblPrimaryFile.TabIndex = 0
        Me.lblPrimaryFile.Text = "Select Primary File:"
        '
        'buttonHelp
        '
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(6, 476)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(73, 31)
        Me.buttonHelp.TabIndex = 9
        Me.buttonHelp.Text = "&Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'SelectFile
        '
        Me.SelectFile.AccessibleName = "tabCtrlSelectFile"
        Me.SelectFile.BackColor = System.Drawing.SystemColors.Control
        Me.SelectFile.Controls.Add(Me.Chk_IndexSheets)
        Me.SelectFile.Controls.Add(Me.Txt_IgnoreNoOfRows)
        Me.SelectFile.Controls.Add(Me.Chk_IgnoreNoOfRows)
        Me.SelectFile.Controls.Add(Me.Chk_SigleAppendFile)
        Me.SelectFile.Controls.Add(Me.Label9)
        Me.SelectFile.Controls.Add(Me.Label8)
        Me.SelectFile.Controls.Add(Me.Btn_FullDown)
        Me.SelectFile.Controls.Add(Me.Btn_FullUp)
        Me.SelectFile.Controls.Add(Me.Btn_Down)
        Me.SelectFile.Controls.Add(Me.Btn_Up)
        Me.SelectFile.Controls.Add(Me.Chk_select_All)
        Me.SelectFile.Controls.Add(Me.ChkLB_AppendFiles)
        Me.SelectFile.Controls.Add(Me.lstSelFlds)
        Me.SelectFile.Controls.Add(Me.lstRelationAppendFiles)
        Me.SelectFile.Controls.Add(Me.lblSecondaryField)
        Me.SelectFile.Controls.Add(Me.lblPrimaryField)
        Me.SelectFile.Controls.Add(Me.cboAppendSecondaryFile)
        Me.SelectFile.Controls.Add(Me.cboAppendPrimaryFile)
        Me.SelectFile.Controls.Add(Me.lblSecondaryFile)
        Me.SelectFile.Controls.Add(Me.lblPrimaryFile)
        Me.SelectFile.Location = New System.Drawing.Point(4, 27)
        Me.SelectFile.Name = "SelectFile"
        Me.SelectFile.Padding = New System.Windows.Forms.Padding(3)
        Me.SelectFile.Size = New System.Drawing.Size(477, 440)
        Me.SelectFile.TabIndex = 0
        Me.SelectFile.Text = "Select File"
        '
        'Txt_IgnoreNoOfRows
        '
        Me.Txt_IgnoreNoOfRows.Enabled = False
        Me.Txt_IgnoreNoOfRows.Location = New System.Drawing.Point(172, 354)
        Me.Txt_IgnoreNoOfRows.Name = "Txt_IgnoreNoOfRows"
        Me.Txt_IgnoreNoOfRows.Size = New System.Drawing.Size(47, 20)
        Me.Txt_IgnoreNoOfRows.TabIndex = 65
        '
        'Chk_IgnoreNoOfRows
        '
        Me.Chk_IgnoreNoOfRows.AutoSize = True
        Me.Chk_IgnoreNoOfRows.Location = New System.Drawing.Point(48, 355)
        Me.Chk_IgnoreNoOfRows.Name = "Chk_IgnoreNoOfRows"
        Me.Chk_IgnoreNoOfRows.Size = New System.Drawing.Size(120, 17)
        Me.Chk_IgnoreNoOfRows.TabIndex = 64
        Me.Chk_IgnoreNoOfRows.Text = "Ignore No. Of Rows"
        Me.Chk_IgnoreNoOfRows.UseVisualStyleBackColor = True
        '
        'Chk_SigleAppendFile
        '
        Me.Chk_SigleAppendFile.AutoSize = True
        Me.Chk_SigleAppendFile.Location = New System.Drawing.Point(48, 329)
        Me.Chk_SigleAppendFile.Name = "Chk_SigleAppendFile"
        Me.Chk_SigleAppendFile.Size = New System.Drawing.Size(124, 17)
        Me.Chk_SigleAppendFile.TabIndex = 63
        Me.Chk_SigleAppendFile.Text = "Consolidate Columns"
        Me.Chk_SigleAppendFile.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(243, 62)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 62
        Me.Label9.Text = "STEP 2:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(49, 6)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 61
        Me.Label8.Text = "STEP 1:"
        '
        'tabCtrlAppend
        '
        Me.tabCtrlAppend.Controls.Add(Me.SelectFile)
        Me.tabCtrlAppend.Controls.Add(Me.MulWorkBook)
        Me.tabCtrlAppend.Controls.Add(Me.DisplayFlds)
        Me.tabCtrlAppend.Controls.Add(Me.ConditionRange)
        Me.tabCtrlAppend.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.tabCtrlAppend.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlAppend.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlAppend.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabCtrlAppend.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabCtrlAppend.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabCtrlAppend.DisplayStyleProvider.FocusTrack = False
        Me.tabCtrlAppend.DisplayStyleProvider.HotTrack = True
        Me.tabCtrlAppend.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabCtrlAppend.DisplayStyleProvider.Opacity = 1.0!
        Me.tabCtrlAppend.DisplayStyleProvider.Overlap = 16
        Me.tabCtrlAppend.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabCtrlAppend.DisplayStyleProvider.Radius = 20
        Me.tabCtrlAppend.DisplayStyleProvider.ShowTabCloser = False
        Me.tabCtrlAppend.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabCtrlAppend.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlAppend.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabCtrlAppend.HotTrack = True
        Me.tabCtrlAppend.Location = New System.Drawing.Point(2, 3)
        Me.tabCtrlAppend.Name = "tabCtrlAppend"
        Me.tabCtrlAppend.SelectedIndex = 0
        Me.tabCtrlAppend.Size = New System.Drawing.Size(485, 471)
        Me.tabCtrlAppend.TabIndex = 8
        '
        'MulWorkBook
        '
        Me.MulWorkBook.BackColor = System.Drawing.SystemColors.Control
        Me.MulWorkBook.Controls.Add(Me.Chk_MultipleConsolidateColumns)
        Me.MulWorkBook.Controls.Add(Me.Chk_WorkBook_SelectAll)
        Me.MulWorkBook.Controls.Add(Me.Label14)
        Me.MulWorkBook.Controls.Add(Me.Label13)
        Me.MulWorkBook.Controls.Add(Me.Label11)
        Me.MulWorkBook.Controls.Add(Me.Chlb_MultipleWorkbook2)
        Me.MulWorkBook.Controls.Add(Me.Chk_SourceFile)
        Me.MulWorkBook.Controls.Add(Me.GroupBox1)
        Me.MulWorkBook.Controls.Add(Me.Mul_lstSelFlds)
        Me.MulWorkBook.Controls.Add(Me.Cbo_SecondaryFile)
        Me.MulWorkBook.Controls.Add(Me.Cbo_PrimaryFile)
        Me.MulWorkBook.Controls.Add(Me.Label5)
        Me.MulWorkBook.Controls.Add(Me.Chlb_MultipleWorkbook)
        Me.MulWorkBook.Controls.Add(Me.Btn_FullDown1)
        Me.MulWorkBook.Controls.Add(Me.Btn_FullUp1)
        Me.MulWorkBook.Controls.Add(Me.Btn_Down1)
        Me.MulWorkBook.Controls.Add(Me.Btn_Up1)
        Me.MulWorkBook.Controls.Add(Me.Chk_MulSelectAll)
        Me.MulWorkBook.Controls.Add(Me.Chlb_WorkshtList)
        Me.MulWorkBook.Controls.Add(Me.Lst_PrimaryFlds)
        Me.MulWorkBook.Controls.Add(Me.Label3)
        Me.MulWorkBook.Controls.Add(Me.Label4)
        Me.MulWorkBook.Controls.Add(Me.Cbo_ActWorkbook)
        Me.MulWorkBook.Controls.Add(Me.Label2)
        Me.MulWorkBook.Controls.Add(Me.Label1)
        Me.MulWorkBook.Location = New System.Drawing.Point(4, 27)
        Me.MulWorkBook.Name = "MulWorkBook"
        Me.MulWorkBook.Size = New System.Drawing.Size(477, 440)
        Me.MulWorkBook.TabIndex = 2
        Me.MulWorkBook.Text = "Multiple Workbooks"
        '
        'Chk_MultipleConsolidateColumns
        '
        Me.Chk_MultipleConsolidateColumns.AutoSize = True
        Me.Chk_MultipleConsolidateColumns.Location = New System.Drawing.Point(25, 310)
        Me.Chk_MultipleConsolidateColumns.Name = "Chk_MultipleConsolidateColumns"
        Me.Chk_MultipleConsolidateColumns.Size = New System.Drawing.Size(124, 17)
        Me.Chk_MultipleConsolidateColumns.TabIndex = 86
        Me.Chk_MultipleConsolidateColumns.Text = "Consolidate Columns"
        Me.Chk_MultipleConsolidateColumns.UseVisualStyleBackColor = True
        '
        'Chk_WorkBook_SelectAll
        '
        Me.Chk_WorkBook_SelectAll.AutoSize = True
        Me.Chk_WorkBook_SelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_WorkBook_SelectAll.Location = New System.Drawing.Point(270, 105)
        Me.Chk_WorkBook_SelectAll.Name = "Chk_WorkBook_SelectAll"
        Me.Chk_WorkBook_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_WorkBook_SelectAll.TabIndex = 85
        Me.Chk_WorkBook_SelectAll.Text = "Select All"
        Me.Chk_WorkBook_SelectAll.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(250, 13)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 13)
        Me.Label14.TabIndex = 84
        Me.Label14.Text = "STEP 2:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(250, 131)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 13)
        Me.Label13.TabIndex = 83
        Me.Label13.Text = "STEP 3:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(26, 66)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 82
        Me.Label11.Text = "STEP 1:"
        '
        'Chlb_MultipleWorkbook2
        '
        Me.Chlb_MultipleWorkbook2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Chlb_MultipleWorkbook2.FormattingEnabled = True
        Me.Chlb_MultipleWorkbook2.Location = New System.Drawing.Point(216, 195)
        Me.Chlb_MultipleWorkbook2.Name = "Chlb_MultipleWorkbook2"
        Me.Chlb_MultipleWorkbook2.Size = New System.Drawing.Size(41, 21)
        Me.Chlb_MultipleWorkbook2.TabIndex = 80
        Me.Chlb_MultipleWorkbook2.Visible = False
        '
        'Chk_SourceFile
        '
        Me.Chk_SourceFile.AutoSize = True
        Me.Chk_SourceFile.Location = New System.Drawing.Point(187, 322)
        Me.Chk_SourceFile.Name = "Chk_SourceFile"
        Me.Chk_SourceFile.Size = New System.Drawing.Size(122, 17)
        Me.Chk_SourceFile.TabIndex = 79
        Me.Chk_SourceFile.Text = "Include Source Files"
        Me.Chk_SourceFile.UseVisualStyleBackColor = True
        Me.Chk_SourceFile.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Btn_Selectpath)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Txt_FolderPath)
        Me.GroupBox1.Controls.Add(Me.Txt_WorkBookName)
        Me.GroupBox1.Controls.Add(Me.Rb_ActiveWorkbook)
        Me.GroupBox1.Controls.Add(Me.Rb_NewWorkbook)
        Me.GroupBox1.Location = New System.Drawing.Point(25, 339)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(443, 97)
        Me.GroupBox1.TabIndex = 78
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Resulting Workbook :"
        '
        'Btn_Selectpath
        '
        Me.Btn_Selectpath.Location = New System.Drawing.Point(361, 45)
        Me.Btn_Selectpath.Name = "Btn_Selectpath"
        Me.Btn_Selectpath.Size = New System.Drawing.Size(75, 20)
        Me.Btn_Selectpath.TabIndex = 81
        Me.Btn_Selectpath.Text = "Select path"
        Me.Btn_Selectpath.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(91, 71)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(94, 13)
        Me.Label6.TabIndex = 80
        Me.Label6.Text = "Workbook Name :"
        '
        'Txt_FolderPath
        '
        Me.Txt_FolderPath.Location = New System.Drawing.Point(94, 45)
        Me.Txt_FolderPath.Name = "Txt_FolderPath"
        Me.Txt_FolderPath.Size = New System.Drawing.Size(261, 20)
        Me.Txt_FolderPath.TabIndex = 79
        '
        'Txt_WorkBookName
        '
        Me.Txt_WorkBookName.Location = New System.Drawing.Point(191, 71)
        Me.Txt_WorkBookName.Name = "Txt_WorkBookName"
        Me.Txt_WorkBookName.Size = New System.Drawing.Size(164, 20)
        Me.Txt_WorkBookName.TabIndex = 12
        '
        'Rb_ActiveWorkbook
        '
        Me.Rb_ActiveWorkbook.AutoSize = True
        Me.Rb_ActiveWorkbook.Checked = True
        Me.Rb_ActiveWorkbook.Location = New System.Drawing.Point(52, 20)
        Me.Rb_ActiveWorkbook.Name = "Rb_ActiveWorkbook"
        Me.Rb_ActiveWorkbook.Size = New System.Drawing.Size(108, 17)
        Me.Rb_ActiveWorkbook.TabIndex = 12
        Me.Rb_ActiveWorkbook.TabStop = True
        Me.Rb_ActiveWorkbook.Text = "Active Workbook"
        Me.Rb_ActiveWorkbook.UseVisualStyleBackColor = True
        '
        'Rb_NewWorkbook
        '
        Me.Rb_NewWorkbook.AutoSize = True
        Me.Rb_NewWorkbook.Location = New System.Drawing.Point(184, 20)
        Me.Rb_NewWorkbook.Name = "Rb_NewWorkbook"
        Me.Rb_NewWorkbook.Size = New System.Drawing.Size(100, 17)
        Me.Rb_NewWorkbook.TabIndex = 13
        Me.Rb_NewWorkbook.Text = "New Workbook"
        Me.Rb_NewWorkbook.UseVisualStyleBackColor = True
        '
        'Mul_lstSelFlds
        '
        Me.Mul_lstSelFlds.FormattingEnabled = True
        Me.Mul_lstSelFlds.Location = New System.Drawing.Point(216, 260)
        Me.Mul_lstSelFlds.Name = "Mul_lstSelFlds"
        Me.Mul_lstSelFlds.Size = New System.Drawing.Size(33, 17)
        Me.Mul_lstSelFlds.TabIndex = 77
        Me.Mul_lstSelFlds.Visible = False
        '
        'Cbo_SecondaryFile
        '
        Me.Cbo_SecondaryFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SecondaryFile.FormattingEnabled = True
        Me.Cbo_SecondaryFile.Location = New System.Drawing.Point(216, 233)
        Me.Cbo_SecondaryFile.Name = "Cbo_SecondaryFile"
        Me.Cbo_SecondaryFile.Size = New System.Drawing.Size(24, 21)
        Me.Cbo_SecondaryFile.TabIndex = 76
        Me.Cbo_SecondaryFile.Visible = False
        '
        'Cbo_PrimaryFile
        '
        Me.Cbo_PrimaryFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_PrimaryFile.FormattingEnabled = True
        Me.Cbo_PrimaryFile.Location = New System.Drawing.Point(25, 82)
        Me.Cbo_PrimaryFile.Name = "Cbo_PrimaryFile"
        Me.Cbo_PrimaryFile.Size = New System.Drawing.Size(185, 21)
        Me.Cbo_PrimaryFile.TabIndex = 75
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(80, 66)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 74
        Me.Label5.Text = "Primary File"
        '
        'Chlb_MultipleWorkbook
        '
        Me.Chlb_MultipleWorkbook.CheckOnClick = True
        Me.Chlb_MultipleWorkbook.FormattingEnabled = True
        Me.Chlb_MultipleWorkbook.Location = New System.Drawing.Point(270, 31)
        Me.Chlb_MultipleWorkbook.Name = "Chlb_MultipleWorkbook"
        Me.Chlb_MultipleWorkbook.Size = New System.Drawing.Size(165, 64)
        Me.Chlb_MultipleWorkbook.TabIndex = 73
        '
        'Btn_FullDown1
        '
        Me.Btn_FullDown1.FlatAppearance.BorderSize = 0
        Me.Btn_FullDown1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_FullDown1.Image = My.Resources.Resources.FullDown
        Me.Btn_FullDown1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_FullDown1.Location = New System.Drawing.Point(441, 291)
        Me.Btn_FullDown1.Name = "Btn_FullDown1"
        Me.Btn_FullDown1.Size = New System.Drawing.Size(27, 27)
        Me.Btn_FullDown1.TabIndex = 72
        Me.Btn_FullDown1.UseVisualStyleBackColor = True
        '
        'Btn_FullUp1
        '
        Me.Btn_FullUp1.FlatAppearance.BorderSize = 0
        Me.Btn_FullUp1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_FullUp1.Image = My.Resources.Resources.FullUp
        Me.Btn_FullUp1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_FullUp1.Location = New System.Drawing.Point(441, 153)
        Me.Btn_FullUp1.Name = "Btn_FullUp1"
        Me.Btn_FullUp1.Size = New System.Drawing.Size(27, 27)
        Me.Btn_FullUp1.TabIndex = 71
        Me.Btn_FullUp1.UseVisualStyleBackColor = True
        '
        'Btn_Down1
        '
        Me.Btn_Down1.FlatAppearance.BorderSize = 0
        Me.Btn_Down1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Down1.Image = My.Resources.Resources.arrow_down
        Me.Btn_Down1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Down1.Location = New System.Drawing.Point(441, 248)
        Me.Btn_Down1.Name = "Btn_Down1"
        Me.Btn_Down1.Size = New System.Drawing.Size(27, 27)
        Me.Btn_Down1.TabIndex = 70
        Me.Btn_Down1.UseVisualStyleBackColor = True
        '
        'Btn_Up1
        '
        Me.Btn_Up1.FlatAppearance.BorderSize = 0
        Me.Btn_Up1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Up1.Image = My.Resources.Resources.arrow_top
        Me.Btn_Up1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Up1.Location = New System.Drawing.Point(441, 200)
        Me.Btn_Up1.Name = "Btn_Up1"
        Me.Btn_Up1.Size = New System.Drawing.Size(27, 27)
        Me.Btn_Up1.TabIndex = 69
        Me.Btn_Up1.UseVisualStyleBackColor = True
        '
        'Chk_MulSelectAll
        '
        Me.Chk_MulSelectAll.AutoSize = True
        Me.Chk_MulSelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_MulSelectAll.Location = New System.Drawing.Point(365, 310)
        Me.Chk_MulSelectAll.Name = "Chk_MulSelectAll"
        Me.Chk_MulSelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_MulSelectAll.TabIndex = 68
        Me.Chk_MulSelectAll.Text = "Select All"
        Me.Chk_MulSelectAll.UseVisualStyleBackColor = True
        '
        'Chlb_WorkshtList
        '
        Me.Chlb_WorkshtList.CheckOnClick = True
        Me.Chlb_WorkshtList.FormattingEnabled = True
        Me.Chlb_WorkshtList.Location = New System.Drawing.Point(270, 150)
        Me.Chlb_WorkshtList.Name = "Chlb_WorkshtList"
        Me.Chlb_WorkshtList.Size = New System.Drawing.Size(165, 154)
        Me.Chlb_WorkshtList.TabIndex = 67
        Me.Chlb_WorkshtList.ThreeDCheckBoxes = True
        '
        'Lst_PrimaryFlds
        '
        Me.Lst_PrimaryFlds.Enabled = False
        Me.Lst_PrimaryFlds.FormattingEnabled = True
        Me.Lst_PrimaryFlds.Location = New System.Drawing.Point(25, 132)
        Me.Lst_PrimaryFlds.Name = "Lst_PrimaryFlds"
        Me.Lst_PrimaryFlds.Size = New System.Drawing.Size(185, 173)
        Me.Lst_PrimaryFlds.TabIndex = 65
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(303, 131)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(137, 13)
        Me.Label3.TabIndex = 64
        Me.Label3.Text = "Matching sheets to Append"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(22, 113)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 13)
        Me.Label4.TabIndex = 63
        Me.Label4.Text = "Primary Field"
        '
        'Cbo_ActWorkbook
        '
        Me.Cbo_ActWorkbook.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_ActWorkbook.FormattingEnabled = True
        Me.Cbo_ActWorkbook.Location = New System.Drawing.Point(25, 33)
        Me.Cbo_ActWorkbook.Name = "Cbo_ActWorkbook"
        Me.Cbo_ActWorkbook.Size = New System.Drawing.Size(185, 21)
        Me.Cbo_ActWorkbook.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(303, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(129, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Name of other workbooks"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Active Workbook Name"
        '
        'DisplayFlds
        '
        Me.DisplayFlds.BackColor = System.Drawing.SystemColors.Control
        Me.DisplayFlds.Controls.Add(Me.GroupBox2)
        Me.DisplayFlds.Location = New System.Drawing.Point(4, 27)
        Me.DisplayFlds.Name = "DisplayFlds"
        Me.DisplayFlds.Size = New System.Drawing.Size(477, 440)
        Me.DisplayFlds.TabIndex = 3
        Me.DisplayFlds.Text = "Display Fields"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Chk_DF_SelectAll)
        Me.GroupBox2.Controls.Add(Me.Chlb_DisplayFlds)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 22)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(448, 304)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Display Fields :"
        '
        'Chk_DF_SelectAll
        '
        Me.Chk_DF_SelectAll.AutoSize = True
        Me.Chk_DF_SelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_DF_SelectAll.Location = New System.Drawing.Point(52, 267)
        Me.Chk_DF_SelectAll.Name = "Chk_DF_SelectAll"
        Me.Chk_DF_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_DF_SelectAll.TabIndex = 69
        Me.Chk_DF_SelectAll.Text = "Select All"
        Me.Chk_DF_SelectAll.UseVisualStyleBackColor = True
        '
        'Chlb_DisplayFlds
        '
        Me.Chlb_DisplayFlds.CheckOnClick = True
        Me.Chlb_DisplayFlds.FormattingEnabled = True
        Me.Chlb_DisplayFlds.Location = New System.Drawing.Point(52, 30)
        Me.Chlb_DisplayFlds.Name = "Chlb_DisplayFlds"
        Me.Chlb_DisplayFlds.Size = New System.Drawing.Size(334, 229)
        Me.Chlb_DisplayFlds.TabIndex = 68
        Me.Chlb_DisplayFlds.ThreeDCheckBoxes = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(85, 476)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 31)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Chk_IndexSheets
        '
        Me.Chk_IndexSheets.AutoSize = True
        Me.Chk_IndexSheets.Location = New System.Drawing.Point(48, 381)
        Me.Chk_IndexSheets.Name = "Chk_IndexSheets"
        Me.Chk_IndexSheets.Size = New System.Drawing.Size(83, 17)
        Me.Chk_IndexSheets.TabIndex = 66
        Me.Chk_IndexSheets.Text = "Index Sheet"
        Me.Chk_IndexSheets.UseVisualStyleBackColor = True
        '
        'Frm_AppendFiles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(488, 511)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.tabCtrlAppend)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_AppendFiles"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Matched Columns"
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ConditionRange.ResumeLayout(False)
        Me.SelectFile.ResumeLayout(False)
        Me.SelectFile.PerformLayout()
        Me.tabCtrlAppend.ResumeLayout(False)
        Me.MulWorkBook.ResumeLayout(False)
        Me.MulWorkBook.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.DisplayFlds.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
