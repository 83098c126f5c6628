Partial Class Frm_CompareTB
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_CompareTB))
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.GrpBoxSelectMatchingFields = New System.Windows.Forms.GroupBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.Lst_Condition = New System.Windows.Forms.TextBox()
        Me.btnEquals = New System.Windows.Forms.Button()
        Me.lstJoinSecFlds = New System.Windows.Forms.ListBox()
        Me.lblPrimaryFile = New System.Windows.Forms.Label()
        Me.Grb_ChkOption = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_BothTables = New System.Windows.Forms.CheckBox()
        Me.Chk_Primary = New System.Windows.Forms.CheckBox()
        Me.Chk_Secondary = New System.Windows.Forms.CheckBox()
        Me.Chk_AllRecordsInPrimary = New System.Windows.Forms.CheckBox()
        Me.Grb_SelectLocation = New System.Windows.Forms.GroupBox()
        Me.Txt_Selectedpath = New System.Windows.Forms.TextBox()
        Me.Btn_Selectpath = New System.Windows.Forms.Button()
        Me.Txt_TempName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Rb_ExistingWorkbook = New System.Windows.Forms.RadioButton()
        Me.Rb_NewWorkbook = New System.Windows.Forms.RadioButton()
        Me.lstJoinPriFlds = New System.Windows.Forms.ListBox()
        Me.lblSecondaryFile = New System.Windows.Forms.Label()
        Me.cboJoinPriFiles = New System.Windows.Forms.ComboBox()
        Me.cboJoinSecFiles = New System.Windows.Forms.ComboBox()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.lblAccuSecFile = New System.Windows.Forms.Label()
        Me.lblAccuPriFile = New System.Windows.Forms.Label()
        Me.cboAccuSec = New System.Windows.Forms.ComboBox()
        Me.cboAccuPri = New System.Windows.Forms.ComboBox()
        Me.lstAccuSecFlds = New System.Windows.Forms.ListBox()
        Me.lstAccuPriFlds = New System.Windows.Forms.ListBox()
        Me.chk_SelectAllSecondaryFields = New System.Windows.Forms.CheckBox()
        Me.chk_SelectAllPrimaryFields = New System.Windows.Forms.CheckBox()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.Chk_All_In_Secondary = New System.Windows.Forms.CheckBox()
        Me.Chk_All_In_Primary_Secondary = New System.Windows.Forms.CheckBox()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Input.SuspendLayout()
        Me.GrpBoxSelectMatchingFields.SuspendLayout()
        Me.Grb_ChkOption.SuspendLayout()
        Me.Grb_SelectLocation.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(466, 83)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(0, 13)
        Me.Label6.TabIndex = 83
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlClassifyInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GrpBoxSelectMatchingFields)
        Me.Input.Controls.Add(Me.btnEquals)
        Me.Input.Controls.Add(Me.lstJoinSecFlds)
        Me.Input.Controls.Add(Me.lblPrimaryFile)
        Me.Input.Controls.Add(Me.Grb_ChkOption)
        Me.Input.Controls.Add(Me.lstJoinPriFlds)
        Me.Input.Controls.Add(Me.lblSecondaryFile)
        Me.Input.Controls.Add(Me.cboJoinPriFiles)
        Me.Input.Controls.Add(Me.cboJoinSecFiles)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(516, 501)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'GrpBoxSelectMatchingFields
        '
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.btnRemove)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.Lst_Condition)
        Me.GrpBoxSelectMatchingFields.Location = New System.Drawing.Point(6, 182)
        Me.GrpBoxSelectMatchingFields.Name = "GrpBoxSelectMatchingFields"
        Me.GrpBoxSelectMatchingFields.Size = New System.Drawing.Size(503, 120)
        Me.GrpBoxSelectMatchingFields.TabIndex = 42
        Me.GrpBoxSelectMatchingFields.TabStop = False
        Me.GrpBoxSelectMatchingFields.Text = "Select Matching Fields"
        '
        'btnRemove
        '
        Me.btnRemove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRemove.Location = New System.Drawing.Point(9, 92)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(73, 22)
        Me.btnRemove.TabIndex = 25
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'Lst_Condition
        '
        Me.Lst_Condition.Location = New System.Drawing.Point(9, 18)
        Me.Lst_Condition.Multiline = True
        Me.Lst_Condition.Name = "Lst_Condition"
        Me.Lst_Condition.Size = New System.Drawing.Size(489, 69)
        Me.Lst_Condition.TabIndex = 46
        '
        'btnEquals
        '
        Me.btnEquals.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnEquals.Location = New System.Drawing.Point(227, 90)
        Me.btnEquals.Name = "btnEquals"
        Me.btnEquals.Size = New System.Drawing.Size(66, 33)
        Me.btnEquals.TabIndex = 45
        Me.btnEquals.Text = "="
        Me.btnEquals.UseVisualStyleBackColor = True
        '
        'lstJoinSecFlds
        '
        Me.lstJoinSecFlds.FormattingEnabled = True
        Me.lstJoinSecFlds.Location = New System.Drawing.Point(313, 52)
        Me.lstJoinSecFlds.Name = "lstJoinSecFlds"
        Me.lstJoinSecFlds.Size = New System.Drawing.Size(191, 121)
        Me.lstJoinSecFlds.TabIndex = 44
        '
        'lblPrimaryFile
        '
        Me.lblPrimaryFile.AutoSize = True
        Me.lblPrimaryFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrimaryFile.Location = New System.Drawing.Point(55, 7)
        Me.lblPrimaryFile.Name = "lblPrimaryFile"
        Me.lblPrimaryFile.Size = New System.Drawing.Size(63, 13)
        Me.lblPrimaryFile.TabIndex = 38
        Me.lblPrimaryFile.Text = "Pri&mary File:"
        '
        'Grb_ChkOption
        '
        Me.Grb_ChkOption.Controls.Add(Me.Chk_All_In_Primary_Secondary)
        Me.Grb_ChkOption.Controls.Add(Me.Chk_All_In_Secondary)
        Me.Grb_ChkOption.Controls.Add(Me.Chk_SelectAll)
        Me.Grb_ChkOption.Controls.Add(Me.Chk_BothTables)
        Me.Grb_ChkOption.Controls.Add(Me.Chk_Primary)
        Me.Grb_ChkOption.Controls.Add(Me.Chk_Secondary)
        Me.Grb_ChkOption.Controls.Add(Me.Chk_AllRecordsInPrimary)
        Me.Grb_ChkOption.Controls.Add(Me.Grb_SelectLocation)
        Me.Grb_ChkOption.Location = New System.Drawing.Point(6, 310)
        Me.Grb_ChkOption.Name = "Grb_ChkOption"
        Me.Grb_ChkOption.Size = New System.Drawing.Size(503, 188)
        Me.Grb_ChkOption.TabIndex = 46
        Me.Grb_ChkOption.TabStop = False
        Me.Grb_ChkOption.Text = "Select the Output Option"
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_SelectAll.Location = New System.Drawing.Point(38, 83)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 15
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_BothTables
        '
        Me.Chk_BothTables.AutoSize = True
        Me.Chk_BothTables.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_BothTables.Location = New System.Drawing.Point(38, 21)
        Me.Chk_BothTables.Name = "Chk_BothTables"
        Me.Chk_BothTables.Size = New System.Drawing.Size(217, 17)
        Me.Chk_BothTables.TabIndex = 8
        Me.Chk_BothTables.Text = "Only Matched Records from both Tables"
        Me.Chk_BothTables.UseVisualStyleBackColor = True
        '
        'Chk_Primary
        '
        Me.Chk_Primary.AutoSize = True
        Me.Chk_Primary.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Primary.Location = New System.Drawing.Point(38, 41)
        Me.Chk_Primary.Name = "Chk_Primary"
        Me.Chk_Primary.Size = New System.Drawing.Size(199, 17)
        Me.Chk_Primary.TabIndex = 10
        Me.Chk_Primary.Text = "Records in Primary Not in Secondary"
        Me.Chk_Primary.UseVisualStyleBackColor = True
        '
        'Chk_Secondary
        '
        Me.Chk_Secondary.AutoSize = True
        Me.Chk_Secondary.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Secondary.Location = New System.Drawing.Point(38, 62)
        Me.Chk_Secondary.Name = "Chk_Secondary"
        Me.Chk_Secondary.Size = New System.Drawing.Size(199, 17)
        Me.Chk_Secondary.TabIndex = 11
        Me.Chk_Secondary.Text = "Records in Secondary Not in Primary"
        Me.Chk_Secondary.UseVisualStyleBackColor = True
        '
        'Chk_AllRecordsInPrimary
        '
        Me.Chk_AllRecordsInPrimary.AutoSize = True
        Me.Chk_AllRecordsInPrimary.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_AllRecordsInPrimary.Location = New System.Drawing.Point(307, 21)
        Me.Chk_AllRecordsInPrimary.Name = "Chk_AllRecordsInPrimary"
        Me.Chk_AllRecordsInPrimary.Size = New System.Drawing.Size(128, 17)
        Me.Chk_AllRecordsInPrimary.TabIndex = 12
        Me.Chk_AllRecordsInPrimary.Text = "All Records in Primary"
        Me.Chk_AllRecordsInPrimary.UseVisualStyleBackColor = True
        '
        'Grb_SelectLocation
        '
        Me.Grb_SelectLocation.Controls.Add(Me.Txt_Selectedpath)
        Me.Grb_SelectLocation.Controls.Add(Me.Btn_Selectpath)
        Me.Grb_SelectLocation.Controls.Add(Me.Txt_TempName)
        Me.Grb_SelectLocation.Controls.Add(Me.Label1)
        Me.Grb_SelectLocation.Controls.Add(Me.Rb_ExistingWorkbook)
        Me.Grb_SelectLocation.Controls.Add(Me.Rb_NewWorkbook)
        Me.Grb_SelectLocation.Location = New System.Drawing.Point(14, 97)
        Me.Grb_SelectLocation.Name = "Grb_SelectLocation"
        Me.Grb_SelectLocation.Size = New System.Drawing.Size(479, 88)
        Me.Grb_SelectLocation.TabIndex = 14
        Me.Grb_SelectLocation.TabStop = False
        Me.Grb_SelectLocation.Visible = False
        '
        'Txt_Selectedpath
        '
        Me.Txt_Selectedpath.Location = New System.Drawing.Point(74, 36)
        Me.Txt_Selectedpath.Name = "Txt_Selectedpath"
        Me.Txt_Selectedpath.Size = New System.Drawing.Size(307, 20)
        Me.Txt_Selectedpath.TabIndex = 17
        Me.Txt_Selectedpath.Visible = False
        '
        'Btn_Selectpath
        '
        Me.Btn_Selectpath.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Selectpath.Location = New System.Drawing.Point(387, 34)
        Me.Btn_Selectpath.Name = "Btn_Selectpath"
        Me.Btn_Selectpath.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Selectpath.TabIndex = 16
        Me.Btn_Selectpath.Text = "Select path"
        Me.Btn_Selectpath.UseVisualStyleBackColor = True
        Me.Btn_Selectpath.Visible = False
        '
        'Txt_TempName
        '
        Me.Txt_TempName.Location = New System.Drawing.Point(170, 61)
        Me.Txt_TempName.Name = "Txt_TempName"
        Me.Txt_TempName.Size = New System.Drawing.Size(211, 20)
        Me.Txt_TempName.TabIndex = 14
        Me.Txt_TempName.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(71, 61)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Workbook Name:"
        Me.Label1.Visible = False
        '
        'Rb_ExistingWorkbook
        '
        Me.Rb_ExistingWorkbook.AutoSize = True
        Me.Rb_ExistingWorkbook.Checked = True
        Me.Rb_ExistingWorkbook.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExistingWorkbook.Location = New System.Drawing.Point(21, 13)
        Me.Rb_ExistingWorkbook.Name = "Rb_ExistingWorkbook"
        Me.Rb_ExistingWorkbook.Size = New System.Drawing.Size(108, 17)
        Me.Rb_ExistingWorkbook.TabIndex = 8
        Me.Rb_ExistingWorkbook.TabStop = True
        Me.Rb_ExistingWorkbook.Text = "Active Workbook"
        Me.Rb_ExistingWorkbook.UseVisualStyleBackColor = True
        '
        'Rb_NewWorkbook
        '
        Me.Rb_NewWorkbook.AutoSize = True
        Me.Rb_NewWorkbook.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_NewWorkbook.Location = New System.Drawing.Point(158, 13)
        Me.Rb_NewWorkbook.Name = "Rb_NewWorkbook"
        Me.Rb_NewWorkbook.Size = New System.Drawing.Size(100, 17)
        Me.Rb_NewWorkbook.TabIndex = 9
        Me.Rb_NewWorkbook.Text = "New Workbook"
        Me.Rb_NewWorkbook.UseVisualStyleBackColor = True
        '
        'lstJoinPriFlds
        '
        Me.lstJoinPriFlds.FormattingEnabled = True
        Me.lstJoinPriFlds.Location = New System.Drawing.Point(15, 52)
        Me.lstJoinPriFlds.Name = "lstJoinPriFlds"
        Me.lstJoinPriFlds.Size = New System.Drawing.Size(191, 121)
        Me.lstJoinPriFlds.TabIndex = 43
        '
        'lblSecondaryFile
        '
        Me.lblSecondaryFile.AutoSize = True
        Me.lblSecondaryFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSecondaryFile.Location = New System.Drawing.Point(368, 7)
        Me.lblSecondaryFile.Name = "lblSecondaryFile"
        Me.lblSecondaryFile.Size = New System.Drawing.Size(80, 13)
        Me.lblSecondaryFile.TabIndex = 39
        Me.lblSecondaryFile.Text = "Seco&ndary File:"
        '
        'cboJoinPriFiles
        '
        Me.cboJoinPriFiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJoinPriFiles.FormattingEnabled = True
        Me.cboJoinPriFiles.Location = New System.Drawing.Point(15, 25)
        Me.cboJoinPriFiles.Name = "cboJoinPriFiles"
        Me.cboJoinPriFiles.Size = New System.Drawing.Size(191, 21)
        Me.cboJoinPriFiles.TabIndex = 40
        '
        'cboJoinSecFiles
        '
        Me.cboJoinSecFiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJoinSecFiles.FormattingEnabled = True
        Me.cboJoinSecFiles.Location = New System.Drawing.Point(313, 25)
        Me.cboJoinSecFiles.Name = "cboJoinSecFiles"
        Me.cboJoinSecFiles.Size = New System.Drawing.Size(191, 21)
        Me.cboJoinSecFiles.TabIndex = 41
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
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(1, 2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(524, 532)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 98
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.lblAccuSecFile)
        Me.TabPage1.Controls.Add(Me.lblAccuPriFile)
        Me.TabPage1.Controls.Add(Me.cboAccuSec)
        Me.TabPage1.Controls.Add(Me.cboAccuPri)
        Me.TabPage1.Controls.Add(Me.lstAccuSecFlds)
        Me.TabPage1.Controls.Add(Me.lstAccuPriFlds)
        Me.TabPage1.Controls.Add(Me.chk_SelectAllSecondaryFields)
        Me.TabPage1.Controls.Add(Me.chk_SelectAllPrimaryFields)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(516, 487)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "Select Fields"
        '
        'lblAccuSecFile
        '
        Me.lblAccuSecFile.AutoSize = True
        Me.lblAccuSecFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAccuSecFile.Location = New System.Drawing.Point(341, 20)
        Me.lblAccuSecFile.Name = "lblAccuSecFile"
        Me.lblAccuSecFile.Size = New System.Drawing.Size(77, 13)
        Me.lblAccuSecFile.TabIndex = 36
        Me.lblAccuSecFile.Text = "Seco&ndary File"
        '
        'lblAccuPriFile
        '
        Me.lblAccuPriFile.AutoSize = True
        Me.lblAccuPriFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAccuPriFile.Location = New System.Drawing.Point(73, 20)
        Me.lblAccuPriFile.Name = "lblAccuPriFile"
        Me.lblAccuPriFile.Size = New System.Drawing.Size(60, 13)
        Me.lblAccuPriFile.TabIndex = 35
        Me.lblAccuPriFile.Text = "Pri&mary File"
        '
        'cboAccuSec
        '
        Me.cboAccuSec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccuSec.FormattingEnabled = True
        Me.cboAccuSec.Location = New System.Drawing.Point(289, 46)
        Me.cboAccuSec.Name = "cboAccuSec"
        Me.cboAccuSec.Size = New System.Drawing.Size(210, 21)
        Me.cboAccuSec.TabIndex = 34
        '
        'cboAccuPri
        '
        Me.cboAccuPri.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccuPri.FormattingEnabled = True
        Me.cboAccuPri.Location = New System.Drawing.Point(24, 46)
        Me.cboAccuPri.Name = "cboAccuPri"
        Me.cboAccuPri.Size = New System.Drawing.Size(210, 21)
        Me.cboAccuPri.TabIndex = 33
        '
        'lstAccuSecFlds
        '
        Me.lstAccuSecFlds.FormattingEnabled = True
        Me.lstAccuSecFlds.Location = New System.Drawing.Point(289, 75)
        Me.lstAccuSecFlds.Name = "lstAccuSecFlds"
        Me.lstAccuSecFlds.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstAccuSecFlds.Size = New System.Drawing.Size(210, 238)
        Me.lstAccuSecFlds.TabIndex = 32
        '
        'lstAccuPriFlds
        '
        Me.lstAccuPriFlds.FormattingEnabled = True
        Me.lstAccuPriFlds.Location = New System.Drawing.Point(24, 75)
        Me.lstAccuPriFlds.Name = "lstAccuPriFlds"
        Me.lstAccuPriFlds.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstAccuPriFlds.Size = New System.Drawing.Size(210, 238)
        Me.lstAccuPriFlds.TabIndex = 31
        '
        'chk_SelectAllSecondaryFields
        '
        Me.chk_SelectAllSecondaryFields.AutoSize = True
        Me.chk_SelectAllSecondaryFields.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chk_SelectAllSecondaryFields.Location = New System.Drawing.Point(289, 319)
        Me.chk_SelectAllSecondaryFields.Name = "chk_SelectAllSecondaryFields"
        Me.chk_SelectAllSecondaryFields.Size = New System.Drawing.Size(154, 17)
        Me.chk_SelectAllSecondaryFields.TabIndex = 30
        Me.chk_SelectAllSecondaryFields.Text = "Select All Secondary Fields"
        Me.chk_SelectAllSecondaryFields.UseVisualStyleBackColor = True
        '
        'chk_SelectAllPrimaryFields
        '
        Me.chk_SelectAllPrimaryFields.AutoSize = True
        Me.chk_SelectAllPrimaryFields.Checked = True
        Me.chk_SelectAllPrimaryFields.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_SelectAllPrimaryFields.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chk_SelectAllPrimaryFields.Location = New System.Drawing.Point(24, 319)
        Me.chk_SelectAllPrimaryFields.Name = "chk_SelectAllPrimaryFields"
        Me.chk_SelectAllPrimaryFields.Size = New System.Drawing.Size(137, 17)
        Me.chk_SelectAllPrimaryFields.TabIndex = 29
        Me.chk_SelectAllPrimaryFields.Text = "Select All Primary Fields"
        Me.chk_SelectAllPrimaryFields.UseVisualStyleBackColor = True
        '
        'buttonOK
        '
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(374, 533)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(73, 26)
        Me.buttonOK.TabIndex = 100
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'buttonHelp
        '
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(3, 533)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(73, 26)
        Me.buttonHelp.TabIndex = 99
        Me.buttonHelp.Text = "&Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(450, 533)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(73, 26)
        Me.buttonCancel.TabIndex = 101
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'Chk_All_In_Secondary
        '
        Me.Chk_All_In_Secondary.AutoSize = True
        Me.Chk_All_In_Secondary.Location = New System.Drawing.Point(307, 41)
        Me.Chk_All_In_Secondary.Name = "Chk_All_In_Secondary"
        Me.Chk_All_In_Secondary.Size = New System.Drawing.Size(145, 17)
        Me.Chk_All_In_Secondary.TabIndex = 16
        Me.Chk_All_In_Secondary.Text = "All Records in Secondary"
        Me.Chk_All_In_Secondary.UseVisualStyleBackColor = True
        '
        'Chk_All_In_Primary_Secondary
        '
        Me.Chk_All_In_Primary_Secondary.AutoSize = True
        Me.Chk_All_In_Primary_Secondary.Location = New System.Drawing.Point(307, 62)
        Me.Chk_All_In_Primary_Secondary.Name = "Chk_All_In_Primary_Secondary"
        Me.Chk_All_In_Primary_Secondary.Size = New System.Drawing.Size(184, 17)
        Me.Chk_All_In_Primary_Secondary.TabIndex = 17
        Me.Chk_All_In_Primary_Secondary.Text = "All Records in Primary/Secondary"
        Me.Chk_All_In_Primary_Secondary.UseVisualStyleBackColor = True
        '
        'Frm_CompareTB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(526, 560)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_CompareTB"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Compare Trial Balance"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Input.ResumeLayout(False)
        Me.Input.PerformLayout()
        Me.GrpBoxSelectMatchingFields.ResumeLayout(False)
        Me.GrpBoxSelectMatchingFields.PerformLayout()
        Me.Grb_ChkOption.ResumeLayout(False)
        Me.Grb_ChkOption.PerformLayout()
        Me.Grb_SelectLocation.ResumeLayout(False)
        Me.Grb_SelectLocation.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents TabControl1 As System.Windows.Forms.CustomTabControl
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxSelectMatchingFields As System.Windows.Forms.GroupBox
End Class
