Partial Class Frm_CompareNColumn
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_CompareNColumn))
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblAccuSecFile = New System.Windows.Forms.Label()
        Me.lblAccuPriFile = New System.Windows.Forms.Label()
        Me.cboAccuSec = New System.Windows.Forms.ComboBox()
        Me.cboAccuPri = New System.Windows.Forms.ComboBox()
        Me.lstAccuSecFlds = New System.Windows.Forms.ListBox()
        Me.lstAccuPriFlds = New System.Windows.Forms.ListBox()
        Me.chk_SelectAllSecondaryFields = New System.Windows.Forms.CheckBox()
        Me.chk_SelectAllPrimaryFields = New System.Windows.Forms.CheckBox()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lblTo = New System.Windows.Forms.Label()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.lblEnterQuery = New System.Windows.Forms.Label()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.tabCtrlRelationJoinFiles = New System.Windows.Forms.CustomTabControl()
        Me.JoinFiles = New System.Windows.Forms.TabPage()
        Me.GrpBoxJoinFiles = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GrpBoxSelectMatchingFields = New System.Windows.Forms.GroupBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.lstJoinMatchingFlds = New System.Windows.Forms.ListBox()
        Me.btnEquals = New System.Windows.Forms.Button()
        Me.lstJoinSecFlds = New System.Windows.Forms.ListBox()
        Me.lblPrimaryFile = New System.Windows.Forms.Label()
        Me.lstJoinPriFlds = New System.Windows.Forms.ListBox()
        Me.lblSecondaryFile = New System.Windows.Forms.Label()
        Me.cboJoinPriFiles = New System.Windows.Forms.ComboBox()
        Me.cboJoinSecFiles = New System.Windows.Forms.ComboBox()
        Me.Grb_ChkOption = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_All_In_PrimarySecondary = New System.Windows.Forms.CheckBox()
        Me.Chk_All_In_Secondary = New System.Windows.Forms.CheckBox()
        Me.Chk_BothTables = New System.Windows.Forms.CheckBox()
        Me.Chk_Primary = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Chk_Secondary = New System.Windows.Forms.CheckBox()
        Me.Chk_AllRecordsInPrimary = New System.Windows.Forms.CheckBox()
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.Grb_SelectLocation = New System.Windows.Forms.GroupBox()
        Me.Txt_Selectedpath = New System.Windows.Forms.TextBox()
        Me.Btn_Selectpath = New System.Windows.Forms.Button()
        Me.Txt_TempName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Rb_ExistingWorkbook = New System.Windows.Forms.RadioButton()
        Me.Rb_NewWorkbook = New System.Windows.Forms.RadioButton()
        Me.TabPage1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCtrlRelationJoinFiles.SuspendLayout()
        Me.JoinFiles.SuspendLayout()
        Me.GrpBoxJoinFiles.SuspendLayout()
        Me.GrpBoxSelectMatchingFields.SuspendLayout()
        Me.Grb_ChkOption.SuspendLayout()
        Me.Grp_ResultOption.SuspendLayout()
        Me.Grb_SelectLocation.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label2)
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
        Me.TabPage1.Size = New System.Drawing.Size(547, 479)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "Select Fields"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(296, 351)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 13)
        Me.Label9.TabIndex = 39
        Me.Label9.Text = "(CUSTOMIZE)"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(31, 351)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(76, 13)
        Me.Label8.TabIndex = 38
        Me.Label8.Text = "(CUSTOMIZE)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(31, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(442, 13)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Note : Select Fields could be applicable only for ""Matched Records from both tabl" &
    "es"" option "
        '
        'lblAccuSecFile
        '
        Me.lblAccuSecFile.AutoSize = True
        Me.lblAccuSecFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAccuSecFile.Location = New System.Drawing.Point(351, 58)
        Me.lblAccuSecFile.Name = "lblAccuSecFile"
        Me.lblAccuSecFile.Size = New System.Drawing.Size(77, 13)
        Me.lblAccuSecFile.TabIndex = 28
        Me.lblAccuSecFile.Text = "Seco&ndary File"
        '
        'lblAccuPriFile
        '
        Me.lblAccuPriFile.AutoSize = True
        Me.lblAccuPriFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAccuPriFile.Location = New System.Drawing.Point(83, 58)
        Me.lblAccuPriFile.Name = "lblAccuPriFile"
        Me.lblAccuPriFile.Size = New System.Drawing.Size(60, 13)
        Me.lblAccuPriFile.TabIndex = 27
        Me.lblAccuPriFile.Text = "Pri&mary File"
        '
        'cboAccuSec
        '
        Me.cboAccuSec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccuSec.FormattingEnabled = True
        Me.cboAccuSec.Location = New System.Drawing.Point(299, 84)
        Me.cboAccuSec.Name = "cboAccuSec"
        Me.cboAccuSec.Size = New System.Drawing.Size(210, 21)
        Me.cboAccuSec.TabIndex = 26
        '
        'cboAccuPri
        '
        Me.cboAccuPri.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccuPri.FormattingEnabled = True
        Me.cboAccuPri.Location = New System.Drawing.Point(34, 84)
        Me.cboAccuPri.Name = "cboAccuPri"
        Me.cboAccuPri.Size = New System.Drawing.Size(210, 21)
        Me.cboAccuPri.TabIndex = 25
        '
        'lstAccuSecFlds
        '
        Me.lstAccuSecFlds.FormattingEnabled = True
        Me.lstAccuSecFlds.Location = New System.Drawing.Point(299, 111)
        Me.lstAccuSecFlds.Name = "lstAccuSecFlds"
        Me.lstAccuSecFlds.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstAccuSecFlds.Size = New System.Drawing.Size(210, 212)
        Me.lstAccuSecFlds.TabIndex = 24
        '
        'lstAccuPriFlds
        '
        Me.lstAccuPriFlds.FormattingEnabled = True
        Me.lstAccuPriFlds.Location = New System.Drawing.Point(34, 111)
        Me.lstAccuPriFlds.Name = "lstAccuPriFlds"
        Me.lstAccuPriFlds.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstAccuPriFlds.Size = New System.Drawing.Size(210, 212)
        Me.lstAccuPriFlds.TabIndex = 23
        '
        'chk_SelectAllSecondaryFields
        '
        Me.chk_SelectAllSecondaryFields.AutoSize = True
        Me.chk_SelectAllSecondaryFields.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chk_SelectAllSecondaryFields.Location = New System.Drawing.Point(299, 329)
        Me.chk_SelectAllSecondaryFields.Name = "chk_SelectAllSecondaryFields"
        Me.chk_SelectAllSecondaryFields.Size = New System.Drawing.Size(154, 17)
        Me.chk_SelectAllSecondaryFields.TabIndex = 22
        Me.chk_SelectAllSecondaryFields.Text = "Select All Secondary Fields"
        Me.chk_SelectAllSecondaryFields.UseVisualStyleBackColor = True
        '
        'chk_SelectAllPrimaryFields
        '
        Me.chk_SelectAllPrimaryFields.AutoSize = True
        Me.chk_SelectAllPrimaryFields.Checked = True
        Me.chk_SelectAllPrimaryFields.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_SelectAllPrimaryFields.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chk_SelectAllPrimaryFields.Location = New System.Drawing.Point(32, 329)
        Me.chk_SelectAllPrimaryFields.Name = "chk_SelectAllPrimaryFields"
        Me.chk_SelectAllPrimaryFields.Size = New System.Drawing.Size(137, 17)
        Me.chk_SelectAllPrimaryFields.TabIndex = 21
        Me.chk_SelectAllPrimaryFields.Text = "Select All Primary Fields"
        Me.chk_SelectAllPrimaryFields.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_QuickTip.Location = New System.Drawing.Point(86, 515)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 35
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTo.Location = New System.Drawing.Point(210, 85)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(0, 13)
        Me.lblTo.TabIndex = 28
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFrom.Location = New System.Drawing.Point(99, 85)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(0, 13)
        Me.lblFrom.TabIndex = 27
        '
        'lblEnterQuery
        '
        Me.lblEnterQuery.AutoSize = True
        Me.lblEnterQuery.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEnterQuery.Location = New System.Drawing.Point(227, 52)
        Me.lblEnterQuery.Name = "lblEnterQuery"
        Me.lblEnterQuery.Size = New System.Drawing.Size(0, 13)
        Me.lblEnterQuery.TabIndex = 25
        '
        'buttonOK
        '
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(406, 515)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(73, 23)
        Me.buttonOK.TabIndex = 33
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'buttonHelp
        '
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(7, 515)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(73, 23)
        Me.buttonHelp.TabIndex = 32
        Me.buttonHelp.Text = "&Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(485, 515)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(73, 23)
        Me.buttonCancel.TabIndex = 34
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'tabCtrlRelationJoinFiles
        '
        Me.tabCtrlRelationJoinFiles.Controls.Add(Me.JoinFiles)
        Me.tabCtrlRelationJoinFiles.Controls.Add(Me.TabPage1)
        Me.tabCtrlRelationJoinFiles.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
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
        Me.tabCtrlRelationJoinFiles.Location = New System.Drawing.Point(5, 3)
        Me.tabCtrlRelationJoinFiles.Name = "tabCtrlRelationJoinFiles"
        Me.tabCtrlRelationJoinFiles.SelectedIndex = 0
        Me.tabCtrlRelationJoinFiles.Size = New System.Drawing.Size(555, 510)
        Me.tabCtrlRelationJoinFiles.TabIndex = 30
        '
        'JoinFiles
        '
        Me.JoinFiles.AccessibleName = "tabCtrlJoinFiles"
        Me.JoinFiles.BackColor = System.Drawing.SystemColors.Control
        Me.JoinFiles.Controls.Add(Me.GrpBoxJoinFiles)
        Me.JoinFiles.Location = New System.Drawing.Point(4, 27)
        Me.JoinFiles.Name = "JoinFiles"
        Me.JoinFiles.Padding = New System.Windows.Forms.Padding(3)
        Me.JoinFiles.Size = New System.Drawing.Size(547, 479)
        Me.JoinFiles.TabIndex = 0
        Me.JoinFiles.Text = "Input"
        '
        'GrpBoxJoinFiles
        '
        Me.GrpBoxJoinFiles.Controls.Add(Me.Label19)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Label18)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Label13)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Label11)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Label10)
        Me.GrpBoxJoinFiles.Controls.Add(Me.GrpBoxSelectMatchingFields)
        Me.GrpBoxJoinFiles.Controls.Add(Me.btnEquals)
        Me.GrpBoxJoinFiles.Controls.Add(Me.lstJoinSecFlds)
        Me.GrpBoxJoinFiles.Controls.Add(Me.lblPrimaryFile)
        Me.GrpBoxJoinFiles.Controls.Add(Me.lstJoinPriFlds)
        Me.GrpBoxJoinFiles.Controls.Add(Me.lblSecondaryFile)
        Me.GrpBoxJoinFiles.Controls.Add(Me.cboJoinPriFiles)
        Me.GrpBoxJoinFiles.Controls.Add(Me.cboJoinSecFiles)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Grb_ChkOption)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Grp_ResultOption)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Grb_SelectLocation)
        Me.GrpBoxJoinFiles.Location = New System.Drawing.Point(7, 3)
        Me.GrpBoxJoinFiles.Name = "GrpBoxJoinFiles"
        Me.GrpBoxJoinFiles.Size = New System.Drawing.Size(535, 470)
        Me.GrpBoxJoinFiles.TabIndex = 1
        Me.GrpBoxJoinFiles.TabStop = False
        Me.GrpBoxJoinFiles.Text = "Input :"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.Blue
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(250, 84)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(47, 13)
        Me.Label19.TabIndex = 47
        Me.Label19.Text = "STEP 5:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.Blue
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(330, 61)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(47, 13)
        Me.Label18.TabIndex = 46
        Me.Label18.Text = "STEP 4:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(27, 61)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 13)
        Me.Label13.TabIndex = 45
        Me.Label13.Text = "STEP 3:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(27, 17)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 43
        Me.Label11.Text = "STEP 1:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(330, 17)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 13)
        Me.Label10.TabIndex = 42
        Me.Label10.Text = "STEP 2:"
        '
        'GrpBoxSelectMatchingFields
        '
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.btnRemove)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.lstJoinMatchingFlds)
        Me.GrpBoxSelectMatchingFields.Location = New System.Drawing.Point(21, 162)
        Me.GrpBoxSelectMatchingFields.Name = "GrpBoxSelectMatchingFields"
        Me.GrpBoxSelectMatchingFields.Size = New System.Drawing.Size(503, 75)
        Me.GrpBoxSelectMatchingFields.TabIndex = 32
        Me.GrpBoxSelectMatchingFields.TabStop = False
        Me.GrpBoxSelectMatchingFields.Text = "Select Matching Fields"
        '
        'btnRemove
        '
        Me.btnRemove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRemove.Location = New System.Drawing.Point(14, 46)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(73, 22)
        Me.btnRemove.TabIndex = 25
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'lstJoinMatchingFlds
        '
        Me.lstJoinMatchingFlds.FormattingEnabled = True
        Me.lstJoinMatchingFlds.Location = New System.Drawing.Point(14, 22)
        Me.lstJoinMatchingFlds.Name = "lstJoinMatchingFlds"
        Me.lstJoinMatchingFlds.Size = New System.Drawing.Size(480, 17)
        Me.lstJoinMatchingFlds.TabIndex = 1
        '
        'btnEquals
        '
        Me.btnEquals.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnEquals.Location = New System.Drawing.Point(242, 102)
        Me.btnEquals.Name = "btnEquals"
        Me.btnEquals.Size = New System.Drawing.Size(66, 33)
        Me.btnEquals.TabIndex = 35
        Me.btnEquals.Text = "="
        Me.btnEquals.UseVisualStyleBackColor = True
        '
        'lstJoinSecFlds
        '
        Me.lstJoinSecFlds.FormattingEnabled = True
        Me.lstJoinSecFlds.Location = New System.Drawing.Point(328, 78)
        Me.lstJoinSecFlds.Name = "lstJoinSecFlds"
        Me.lstJoinSecFlds.Size = New System.Drawing.Size(191, 82)
        Me.lstJoinSecFlds.TabIndex = 34
        '
        'lblPrimaryFile
        '
        Me.lblPrimaryFile.AutoSize = True
        Me.lblPrimaryFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrimaryFile.Location = New System.Drawing.Point(85, 17)
        Me.lblPrimaryFile.Name = "lblPrimaryFile"
        Me.lblPrimaryFile.Size = New System.Drawing.Size(63, 13)
        Me.lblPrimaryFile.TabIndex = 28
        Me.lblPrimaryFile.Text = "Pri&mary File:"
        '
        'lstJoinPriFlds
        '
        Me.lstJoinPriFlds.FormattingEnabled = True
        Me.lstJoinPriFlds.Location = New System.Drawing.Point(30, 78)
        Me.lstJoinPriFlds.Name = "lstJoinPriFlds"
        Me.lstJoinPriFlds.Size = New System.Drawing.Size(191, 82)
        Me.lstJoinPriFlds.TabIndex = 33
        '
        'lblSecondaryFile
        '
        Me.lblSecondaryFile.AutoSize = True
        Me.lblSecondaryFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSecondaryFile.Location = New System.Drawing.Point(383, 17)
        Me.lblSecondaryFile.Name = "lblSecondaryFile"
        Me.lblSecondaryFile.Size = New System.Drawing.Size(80, 13)
        Me.lblSecondaryFile.TabIndex = 29
        Me.lblSecondaryFile.Text = "Seco&ndary File:"
        '
        'cboJoinPriFiles
        '
        Me.cboJoinPriFiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJoinPriFiles.FormattingEnabled = True
        Me.cboJoinPriFiles.Location = New System.Drawing.Point(30, 35)
        Me.cboJoinPriFiles.Name = "cboJoinPriFiles"
        Me.cboJoinPriFiles.Size = New System.Drawing.Size(191, 21)
        Me.cboJoinPriFiles.TabIndex = 30
        '
        'cboJoinSecFiles
        '
        Me.cboJoinSecFiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJoinSecFiles.FormattingEnabled = True
        Me.cboJoinSecFiles.Location = New System.Drawing.Point(328, 35)
        Me.cboJoinSecFiles.Name = "cboJoinSecFiles"
        Me.cboJoinSecFiles.Size = New System.Drawing.Size(191, 21)
        Me.cboJoinSecFiles.TabIndex = 31
        '
        'Grb_ChkOption
        '
        Me.Grb_ChkOption.Controls.Add(Me.Chk_SelectAll)
        Me.Grb_ChkOption.Controls.Add(Me.Chk_All_In_PrimarySecondary)
        Me.Grb_ChkOption.Controls.Add(Me.Chk_All_In_Secondary)
        Me.Grb_ChkOption.Controls.Add(Me.Chk_BothTables)
        Me.Grb_ChkOption.Controls.Add(Me.Chk_Primary)
        Me.Grb_ChkOption.Controls.Add(Me.Label12)
        Me.Grb_ChkOption.Controls.Add(Me.Chk_Secondary)
        Me.Grb_ChkOption.Controls.Add(Me.Chk_AllRecordsInPrimary)
        Me.Grb_ChkOption.Location = New System.Drawing.Point(21, 242)
        Me.Grb_ChkOption.Name = "Grb_ChkOption"
        Me.Grb_ChkOption.Size = New System.Drawing.Size(503, 101)
        Me.Grb_ChkOption.TabIndex = 37
        Me.Grb_ChkOption.TabStop = False
        Me.Grb_ChkOption.Text = "Select the Output Option"
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_SelectAll.Location = New System.Drawing.Point(212, 78)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 15
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_All_In_PrimarySecondary
        '
        Me.Chk_All_In_PrimarySecondary.AutoSize = True
        Me.Chk_All_In_PrimarySecondary.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_All_In_PrimarySecondary.Location = New System.Drawing.Point(302, 57)
        Me.Chk_All_In_PrimarySecondary.Name = "Chk_All_In_PrimarySecondary"
        Me.Chk_All_In_PrimarySecondary.Size = New System.Drawing.Size(191, 17)
        Me.Chk_All_In_PrimarySecondary.TabIndex = 16
        Me.Chk_All_In_PrimarySecondary.Text = "All Records in Primary && Secondary"
        Me.Chk_All_In_PrimarySecondary.UseVisualStyleBackColor = True
        Me.Chk_All_In_PrimarySecondary.Visible = False
        '
        'Chk_All_In_Secondary
        '
        Me.Chk_All_In_Secondary.AutoSize = True
        Me.Chk_All_In_Secondary.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_All_In_Secondary.Location = New System.Drawing.Point(302, 38)
        Me.Chk_All_In_Secondary.Name = "Chk_All_In_Secondary"
        Me.Chk_All_In_Secondary.Size = New System.Drawing.Size(145, 17)
        Me.Chk_All_In_Secondary.TabIndex = 15
        Me.Chk_All_In_Secondary.Text = "All Records in Secondary"
        Me.Chk_All_In_Secondary.UseVisualStyleBackColor = True
        '
        'Chk_BothTables
        '
        Me.Chk_BothTables.AutoSize = True
        Me.Chk_BothTables.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_BothTables.Location = New System.Drawing.Point(61, 19)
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
        Me.Chk_Primary.Location = New System.Drawing.Point(61, 38)
        Me.Chk_Primary.Name = "Chk_Primary"
        Me.Chk_Primary.Size = New System.Drawing.Size(199, 17)
        Me.Chk_Primary.TabIndex = 10
        Me.Chk_Primary.Text = "Records in Primary Not in Secondary"
        Me.Chk_Primary.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(6, 19)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 13)
        Me.Label12.TabIndex = 44
        Me.Label12.Text = "STEP 6:"
        '
        'Chk_Secondary
        '
        Me.Chk_Secondary.AutoSize = True
        Me.Chk_Secondary.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_Secondary.Location = New System.Drawing.Point(61, 57)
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
        Me.Chk_AllRecordsInPrimary.Location = New System.Drawing.Point(302, 19)
        Me.Chk_AllRecordsInPrimary.Name = "Chk_AllRecordsInPrimary"
        Me.Chk_AllRecordsInPrimary.Size = New System.Drawing.Size(128, 17)
        Me.Chk_AllRecordsInPrimary.TabIndex = 12
        Me.Chk_AllRecordsInPrimary.Text = "All Records in Primary"
        Me.Chk_AllRecordsInPrimary.UseVisualStyleBackColor = True
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        Me.Grp_ResultOption.Location = New System.Drawing.Point(21, 348)
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.Size = New System.Drawing.Size(503, 31)
        Me.Grp_ResultOption.TabIndex = 58
        Me.Grp_ResultOption.TabStop = False
        '
        'Rb_ExcelSheet
        '
        Me.Rb_ExcelSheet.AutoSize = True
        Me.Rb_ExcelSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExcelSheet.Location = New System.Drawing.Point(209, 9)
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
        Me.Rb_ResultForm.Location = New System.Drawing.Point(61, 9)
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.Size = New System.Drawing.Size(81, 17)
        Me.Rb_ResultForm.TabIndex = 0
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.Text = "Result Form"
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'Grb_SelectLocation
        '
        Me.Grb_SelectLocation.Controls.Add(Me.Txt_Selectedpath)
        Me.Grb_SelectLocation.Controls.Add(Me.Btn_Selectpath)
        Me.Grb_SelectLocation.Controls.Add(Me.Txt_TempName)
        Me.Grb_SelectLocation.Controls.Add(Me.Label1)
        Me.Grb_SelectLocation.Controls.Add(Me.Rb_ExistingWorkbook)
        Me.Grb_SelectLocation.Controls.Add(Me.Rb_NewWorkbook)
        Me.Grb_SelectLocation.Location = New System.Drawing.Point(21, 384)
        Me.Grb_SelectLocation.Name = "Grb_SelectLocation"
        Me.Grb_SelectLocation.Size = New System.Drawing.Size(503, 80)
        Me.Grb_SelectLocation.TabIndex = 59
        Me.Grb_SelectLocation.TabStop = False
        Me.Grb_SelectLocation.Visible = False
        '
        'Txt_Selectedpath
        '
        Me.Txt_Selectedpath.Location = New System.Drawing.Point(61, 31)
        Me.Txt_Selectedpath.Name = "Txt_Selectedpath"
        Me.Txt_Selectedpath.Size = New System.Drawing.Size(351, 20)
        Me.Txt_Selectedpath.TabIndex = 17
        Me.Txt_Selectedpath.Visible = False
        '
        'Btn_Selectpath
        '
        Me.Btn_Selectpath.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Selectpath.Location = New System.Drawing.Point(418, 29)
        Me.Btn_Selectpath.Name = "Btn_Selectpath"
        Me.Btn_Selectpath.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Selectpath.TabIndex = 16
        Me.Btn_Selectpath.Text = "Select path"
        Me.Btn_Selectpath.UseVisualStyleBackColor = True
        Me.Btn_Selectpath.Visible = False
        '
        'Txt_TempName
        '
        Me.Txt_TempName.Location = New System.Drawing.Point(170, 55)
        Me.Txt_TempName.Name = "Txt_TempName"
        Me.Txt_TempName.Size = New System.Drawing.Size(242, 20)
        Me.Txt_TempName.TabIndex = 14
        Me.Txt_TempName.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(71, 55)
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
        Me.Rb_ExistingWorkbook.Location = New System.Drawing.Point(61, 10)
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
        Me.Rb_NewWorkbook.Location = New System.Drawing.Point(209, 10)
        Me.Rb_NewWorkbook.Name = "Rb_NewWorkbook"
        Me.Rb_NewWorkbook.Size = New System.Drawing.Size(100, 17)
        Me.Rb_NewWorkbook.TabIndex = 9
        Me.Rb_NewWorkbook.Text = "New Workbook"
        Me.Rb_NewWorkbook.UseVisualStyleBackColor = True
        '
        'Frm_CompareNColumn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(564, 541)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.lblEnterQuery)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.tabCtrlRelationJoinFiles)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_CompareNColumn"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CompareNColumn"
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCtrlRelationJoinFiles.ResumeLayout(False)
        Me.JoinFiles.ResumeLayout(False)
        Me.GrpBoxJoinFiles.ResumeLayout(False)
        Me.GrpBoxJoinFiles.PerformLayout()
        Me.GrpBoxSelectMatchingFields.ResumeLayout(False)
        Me.Grb_ChkOption.ResumeLayout(False)
        Me.Grb_ChkOption.PerformLayout()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.Grb_SelectLocation.ResumeLayout(False)
        Me.Grb_SelectLocation.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
