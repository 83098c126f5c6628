Partial Class FrmJoinFiles
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmJoinFiles))
        Me.tabCtrlRelationJoinFiles = New System.Windows.Forms.CustomTabControl()
        Me.JoinFiles = New System.Windows.Forms.TabPage()
        Me.Chk_Select_Spec_Flds = New System.Windows.Forms.CheckBox()
        Me.Chk_AllRecordsInBoth = New System.Windows.Forms.CheckBox()
        Me.Rb_ActiveWorkBook = New System.Windows.Forms.RadioButton()
        Me.Rb_MultipleWorkbook = New System.Windows.Forms.RadioButton()
        Me.GrpBoxJoinFiles = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GrpBoxSelectMatchingFields = New System.Windows.Forms.GroupBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.lstJoinMatchingFlds = New System.Windows.Forms.ListBox()
        Me.btnEquals = New System.Windows.Forms.Button()
        Me.lstJoinSecFlds = New System.Windows.Forms.ListBox()
        Me.lblPrimaryFile = New System.Windows.Forms.Label()
        Me.Grb_ChkOption = New System.Windows.Forms.GroupBox()
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_All_In_PrimarySecondary = New System.Windows.Forms.CheckBox()
        Me.Chk_All_In_Secondary = New System.Windows.Forms.CheckBox()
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Opt_AllRecordsInBothFiles = New System.Windows.Forms.RadioButton()
        Me.Opt_AllRecordsInPrimary = New System.Windows.Forms.RadioButton()
        Me.Opt_NotMatchingSecondary = New System.Windows.Forms.RadioButton()
        Me.Opt_NotMatchingPrimary = New System.Windows.Forms.RadioButton()
        Me.Opt_OnlyMatched = New System.Windows.Forms.RadioButton()
        Me.lstJoinPriFlds = New System.Windows.Forms.ListBox()
        Me.lblSecondaryFile = New System.Windows.Forms.Label()
        Me.cboJoinPriFiles = New System.Windows.Forms.ComboBox()
        Me.cboJoinSecFiles = New System.Windows.Forms.ComboBox()
        Me.Multiple = New System.Windows.Forms.TabPage()
        Me.Grp_MultipleWb = New System.Windows.Forms.GroupBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lst_Cond = New System.Windows.Forms.ListBox()
        Me.Btn_Remove = New System.Windows.Forms.Button()
        Me.Chk_AllRecordsBoth = New System.Windows.Forms.CheckBox()
        Me.Chk_UnmatchBoth = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Chk_MatchBothTabl = New System.Windows.Forms.CheckBox()
        Me.Chk_PriFile = New System.Windows.Forms.CheckBox()
        Me.Chk_SecFile = New System.Windows.Forms.CheckBox()
        Me.Chk_AllPriFile = New System.Windows.Forms.CheckBox()
        Me.Chk_MW_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_MultipleWb = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Chk_SourceFile = New System.Windows.Forms.CheckBox()
        Me.btn_path = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txt_name = New System.Windows.Forms.TextBox()
        Me.txt_path = New System.Windows.Forms.TextBox()
        Me.Rb_MB_Active = New System.Windows.Forms.RadioButton()
        Me.Rb_MB_New = New System.Windows.Forms.RadioButton()
        Me.Btn_Eql = New System.Windows.Forms.Button()
        Me.Chk_MultipleWb1 = New System.Windows.Forms.CheckedListBox()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lst_SecFld = New System.Windows.Forms.ListBox()
        Me.Cbo_SecFile = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lst_PriFld = New System.Windows.Forms.ListBox()
        Me.Cbo_PriFile = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Cbo_ActiveWb_Name = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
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
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.CmdFX = New System.Windows.Forms.Button()
        Me.txtCondition = New System.Windows.Forms.TextBox()
        Me.lblEnterQuery = New System.Windows.Forms.Label()
        Me.OptAll = New System.Windows.Forms.RadioButton()
        Me.OptRange = New System.Windows.Forms.RadioButton()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.txtFrom = New System.Windows.Forms.NumericUpDown()
        Me.txtTo = New System.Windows.Forms.NumericUpDown()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.tabCtrlRelationJoinFiles.SuspendLayout()
        Me.JoinFiles.SuspendLayout()
        Me.GrpBoxJoinFiles.SuspendLayout()
        Me.GrpBoxSelectMatchingFields.SuspendLayout()
        Me.Grb_ChkOption.SuspendLayout()
        Me.Grp_ResultOption.SuspendLayout()
        Me.Grb_SelectLocation.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Multiple.SuspendLayout()
        Me.Grp_MultipleWb.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabCtrlRelationJoinFiles
        '
        Me.tabCtrlRelationJoinFiles.Controls.Add(Me.JoinFiles)
        Me.tabCtrlRelationJoinFiles.Controls.Add(Me.Multiple)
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
        resources.ApplyResources(Me.tabCtrlRelationJoinFiles, "tabCtrlRelationJoinFiles")
        Me.tabCtrlRelationJoinFiles.Name = "tabCtrlRelationJoinFiles"
        Me.tabCtrlRelationJoinFiles.SelectedIndex = 0
        '
        'JoinFiles
        '
        resources.ApplyResources(Me.JoinFiles, "JoinFiles")
        Me.JoinFiles.BackColor = System.Drawing.SystemColors.Control
        Me.JoinFiles.Controls.Add(Me.Chk_Select_Spec_Flds)
        Me.JoinFiles.Controls.Add(Me.Chk_AllRecordsInBoth)
        Me.JoinFiles.Controls.Add(Me.Rb_ActiveWorkBook)
        Me.JoinFiles.Controls.Add(Me.Rb_MultipleWorkbook)
        Me.JoinFiles.Controls.Add(Me.GrpBoxJoinFiles)
        Me.JoinFiles.Name = "JoinFiles"
        '
        'Chk_Select_Spec_Flds
        '
        resources.ApplyResources(Me.Chk_Select_Spec_Flds, "Chk_Select_Spec_Flds")
        Me.Chk_Select_Spec_Flds.Name = "Chk_Select_Spec_Flds"
        Me.Chk_Select_Spec_Flds.UseVisualStyleBackColor = True
        '
        'Chk_AllRecordsInBoth
        '
        resources.ApplyResources(Me.Chk_AllRecordsInBoth, "Chk_AllRecordsInBoth")
        Me.Chk_AllRecordsInBoth.Name = "Chk_AllRecordsInBoth"
        Me.Chk_AllRecordsInBoth.UseVisualStyleBackColor = True
        '
        'Rb_ActiveWorkBook
        '
        resources.ApplyResources(Me.Rb_ActiveWorkBook, "Rb_ActiveWorkBook")
        Me.Rb_ActiveWorkBook.Checked = True
        Me.Rb_ActiveWorkBook.Name = "Rb_ActiveWorkBook"
        Me.Rb_ActiveWorkBook.TabStop = True
        Me.Rb_ActiveWorkBook.UseVisualStyleBackColor = True
        '
        'Rb_MultipleWorkbook
        '
        resources.ApplyResources(Me.Rb_MultipleWorkbook, "Rb_MultipleWorkbook")
        Me.Rb_MultipleWorkbook.Name = "Rb_MultipleWorkbook"
        Me.Rb_MultipleWorkbook.UseVisualStyleBackColor = True
        '
        'GrpBoxJoinFiles
        '
        Me.GrpBoxJoinFiles.Controls.Add(Me.Label19)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Label18)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Label13)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Label12)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Label11)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Label10)
        Me.GrpBoxJoinFiles.Controls.Add(Me.GrpBoxSelectMatchingFields)
        Me.GrpBoxJoinFiles.Controls.Add(Me.btnEquals)
        Me.GrpBoxJoinFiles.Controls.Add(Me.lstJoinSecFlds)
        Me.GrpBoxJoinFiles.Controls.Add(Me.lblPrimaryFile)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Grb_ChkOption)
        Me.GrpBoxJoinFiles.Controls.Add(Me.GroupBox1)
        Me.GrpBoxJoinFiles.Controls.Add(Me.lstJoinPriFlds)
        Me.GrpBoxJoinFiles.Controls.Add(Me.lblSecondaryFile)
        Me.GrpBoxJoinFiles.Controls.Add(Me.cboJoinPriFiles)
        Me.GrpBoxJoinFiles.Controls.Add(Me.cboJoinSecFiles)
        resources.ApplyResources(Me.GrpBoxJoinFiles, "GrpBoxJoinFiles")
        Me.GrpBoxJoinFiles.Name = "GrpBoxJoinFiles"
        Me.GrpBoxJoinFiles.TabStop = False
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.ForeColor = System.Drawing.Color.Blue
        Me.Label19.Name = "Label19"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.ForeColor = System.Drawing.Color.Blue
        Me.Label18.Name = "Label18"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.Name = "Label13"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.Name = "Label12"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Name = "Label11"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Name = "Label10"
        '
        'GrpBoxSelectMatchingFields
        '
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.btnRemove)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.lstJoinMatchingFlds)
        resources.ApplyResources(Me.GrpBoxSelectMatchingFields, "GrpBoxSelectMatchingFields")
        Me.GrpBoxSelectMatchingFields.Name = "GrpBoxSelectMatchingFields"
        Me.GrpBoxSelectMatchingFields.TabStop = False
        '
        'btnRemove
        '
        resources.ApplyResources(Me.btnRemove, "btnRemove")
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'lstJoinMatchingFlds
        '
        Me.lstJoinMatchingFlds.FormattingEnabled = True
        resources.ApplyResources(Me.lstJoinMatchingFlds, "lstJoinMatchingFlds")
        Me.lstJoinMatchingFlds.Name = "lstJoinMatchingFlds"
        '
        'btnEquals
        '
        resources.ApplyResources(Me.btnEquals, "btnEquals")
        Me.btnEquals.Name = "btnEquals"
        Me.btnEquals.UseVisualStyleBackColor = True
        '
        'lstJoinSecFlds
        '
        Me.lstJoinSecFlds.FormattingEnabled = True
        resources.ApplyResources(Me.lstJoinSecFlds, "lstJoinSecFlds")
        Me.lstJoinSecFlds.Name = "lstJoinSecFlds"
        '
        'lblPrimaryFile
        '
        resources.ApplyResources(Me.lblPrimaryFile, "lblPrimaryFile")
        Me.lblPrimaryFile.Name = "lblPrimaryFile"
        '
        'Grb_ChkOption
        '
        Me.Grb_ChkOption.Controls.Add(Me.Grp_ResultOption)
        Me.Grb_ChkOption.Controls.Add(Me.Chk_SelectAll)
        Me.Grb_ChkOption.Controls.Add(Me.Chk_All_In_PrimarySecondary)
        Me.Grb_ChkOption.Controls.Add(Me.Chk_All_In_Secondary)
        Me.Grb_ChkOption.Controls.Add(Me.Chk_BothTables)
        Me.Grb_ChkOption.Controls.Add(Me.Chk_Primary)
        Me.Grb_ChkOption.Controls.Add(Me.Chk_Secondary)
        Me.Grb_ChkOption.Controls.Add(Me.Chk_AllRecordsInPrimary)
        Me.Grb_ChkOption.Controls.Add(Me.Grb_SelectLocation)
        resources.ApplyResources(Me.Grb_ChkOption, "Grb_ChkOption")
        Me.Grb_ChkOption.Name = "Grb_ChkOption"
        Me.Grb_ChkOption.TabStop = False
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        resources.ApplyResources(Me.Grp_ResultOption, "Grp_ResultOption")
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.TabStop = False
        '
        'Rb_ExcelSheet
        '
        resources.ApplyResources(Me.Rb_ExcelSheet, "Rb_ExcelSheet")
        Me.Rb_ExcelSheet.Name = "Rb_ExcelSheet"
        Me.Rb_ExcelSheet.UseVisualStyleBackColor = True
        '
        'Rb_ResultForm
        '
        resources.ApplyResources(Me.Rb_ResultForm, "Rb_ResultForm")
        Me.Rb_ResultForm.Checked = True
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll
        '
        resources.ApplyResources(Me.Chk_SelectAll, "Chk_SelectAll")
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_All_In_PrimarySecondary
        '
        resources.ApplyResources(Me.Chk_All_In_PrimarySecondary, "Chk_All_In_PrimarySecondary")
        Me.Chk_All_In_PrimarySecondary.Name = "Chk_All_In_PrimarySecondary"
        Me.Chk_All_In_PrimarySecondary.UseVisualStyleBackColor = True
        '
        'Chk_All_In_Secondary
        '
        resources.ApplyResources(Me.Chk_All_In_Secondary, "Chk_All_In_Secondary")
        Me.Chk_All_In_Secondary.Name = "Chk_All_In_Secondary"
        Me.Chk_All_In_Secondary.UseVisualStyleBackColor = True
        '
        'Chk_BothTables
        '
        resources.ApplyResources(Me.Chk_BothTables, "Chk_BothTables")
        Me.Chk_BothTables.Name = "Chk_BothTables"
        Me.Chk_BothTables.UseVisualStyleBackColor = True
        '
        'Chk_Primary
        '
        resources.ApplyResources(Me.Chk_Primary, "Chk_Primary")
        Me.Chk_Primary.Name = "Chk_Primary"
        Me.Chk_Primary.UseVisualStyleBackColor = True
        '
        'Chk_Secondary
        '
        resources.ApplyResources(Me.Chk_Secondary, "Chk_Secondary")
        Me.Chk_Secondary.Name = "Chk_Secondary"
        Me.Chk_Secondary.UseVisualStyleBackColor = True
        '
        'Chk_AllRecordsInPrimary
        '
        resources.ApplyResources(Me.Chk_AllRecordsInPrimary, "Chk_AllRecordsInPrimary")
        Me.Chk_AllRecordsInPrimary.Name = "Chk_AllRecordsInPrimary"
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
        resources.ApplyResources(Me.Grb_SelectLocation, "Grb_SelectLocation")
        Me.Grb_SelectLocation.Name = "Grb_SelectLocation"
        Me.Grb_SelectLocation.TabStop = False
        '
        'Txt_Selectedpath
        '
        resources.ApplyResources(Me.Txt_Selectedpath, "Txt_Selectedpath")
        Me.Txt_Selectedpath.Name = "Txt_Selectedpath"
        '
        'Btn_Selectpath
        '
        resources.ApplyResources(Me.Btn_Selectpath, "Btn_Selectpath")
        Me.Btn_Selectpath.Name = "Btn_Selectpath"
        Me.Btn_Selectpath.UseVisualStyleBackColor = True
        '
        'Txt_TempName
        '
        resources.ApplyResources(Me.Txt_TempName, "Txt_TempName")
        Me.Txt_TempName.Name = "Txt_TempName"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Rb_ExistingWorkbook
        '
        resources.ApplyResources(Me.Rb_ExistingWorkbook, "Rb_ExistingWorkbook")
        Me.Rb_ExistingWorkbook.Checked = True
        Me.Rb_ExistingWorkbook.Name = "Rb_ExistingWorkbook"
        Me.Rb_ExistingWorkbook.TabStop = True
        Me.Rb_ExistingWorkbook.UseVisualStyleBackColor = True
        '
        'Rb_NewWorkbook
        '
        resources.ApplyResources(Me.Rb_NewWorkbook, "Rb_NewWorkbook")
        Me.Rb_NewWorkbook.Name = "Rb_NewWorkbook"
        Me.Rb_NewWorkbook.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Opt_AllRecordsInBothFiles)
        Me.GroupBox1.Controls.Add(Me.Opt_AllRecordsInPrimary)
        Me.GroupBox1.Controls.Add(Me.Opt_NotMatchingSecondary)
        Me.GroupBox1.Controls.Add(Me.Opt_NotMatchingPrimary)
        Me.GroupBox1.Controls.Add(Me.Opt_OnlyMatched)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Opt_AllRecordsInBothFiles
        '
        resources.ApplyResources(Me.Opt_AllRecordsInBothFiles, "Opt_AllRecordsInBothFiles")
        Me.Opt_AllRecordsInBothFiles.Name = "Opt_AllRecordsInBothFiles"
        Me.Opt_AllRecordsInBothFiles.UseVisualStyleBackColor = True
        '
        'Opt_AllRecordsInPrimary
        '
        resources.ApplyResources(Me.Opt_AllRecordsInPrimary, "Opt_AllRecordsInPrimary")
        Me.Opt_AllRecordsInPrimary.Name = "Opt_AllRecordsInPrimary"
        Me.Opt_AllRecordsInPrimary.UseVisualStyleBackColor = True
        '
        'Opt_NotMatchingSecondary
        '
        resources.ApplyResources(Me.Opt_NotMatchingSecondary, "Opt_NotMatchingSecondary")
        Me.Opt_NotMatchingSecondary.Name = "Opt_NotMatchingSecondary"
        Me.Opt_NotMatchingSecondary.UseVisualStyleBackColor = True
        '
        'Opt_NotMatchingPrimary
        '
        resources.ApplyResources(Me.Opt_NotMatchingPrimary, "Opt_NotMatchingPrimary")
        Me.Opt_NotMatchingPrimary.Name = "Opt_NotMatchingPrimary"
        Me.Opt_NotMatchingPrimary.UseVisualStyleBackColor = True
        '
        'Opt_OnlyMatched
        '
        resources.ApplyResources(Me.Opt_OnlyMatched, "Opt_OnlyMatched")
        Me.Opt_OnlyMatched.Checked = True
        Me.Opt_OnlyMatched.Name = "Opt_OnlyMatched"
        Me.Opt_OnlyMatched.TabStop = True
        Me.Opt_OnlyMatched.UseVisualStyleBackColor = True
        '
        'lstJoinPriFlds
        '
        Me.lstJoinPriFlds.FormattingEnabled = True
        resources.ApplyResources(Me.lstJoinPriFlds, "lstJoinPriFlds")
        Me.lstJoinPriFlds.Name = "lstJoinPriFlds"
        '
        'lblSecondaryFile
        '
        resources.ApplyResources(Me.lblSecondaryFile, "lblSecondaryFile")
        Me.lblSecondaryFile.Name = "lblSecondaryFile"
        '
        'cboJoinPriFiles
        '
        Me.cboJoinPriFiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJoinPriFiles.FormattingEnabled = True
        resources.ApplyResources(Me.cboJoinPriFiles, "cboJoinPriFiles")
        Me.cboJoinPriFiles.Name = "cboJoinPriFiles"
        '
        'cboJoinSecFiles
        '
        Me.cboJoinSecFiles.FormattingEnabled = True
        resources.ApplyResources(Me.cboJoinSecFiles, "cboJoinSecFiles")
        Me.cboJoinSecFiles.Name = "cboJoinSecFiles"
        '
        'Multiple
        '
        Me.Multiple.BackColor = System.Drawing.SystemColors.Control
        Me.Multiple.Controls.Add(Me.Grp_MultipleWb)
        resources.ApplyResources(Me.Multiple, "Multiple")
        Me.Multiple.Name = "Multiple"
        '
        'Grp_MultipleWb
        '
        Me.Grp_MultipleWb.Controls.Add(Me.Label23)
        Me.Grp_MultipleWb.Controls.Add(Me.Label22)
        Me.Grp_MultipleWb.Controls.Add(Me.Label21)
        Me.Grp_MultipleWb.Controls.Add(Me.Label20)
        Me.Grp_MultipleWb.Controls.Add(Me.Label14)
        Me.Grp_MultipleWb.Controls.Add(Me.Label15)
        Me.Grp_MultipleWb.Controls.Add(Me.Label16)
        Me.Grp_MultipleWb.Controls.Add(Me.Label17)
        Me.Grp_MultipleWb.Controls.Add(Me.GroupBox4)
        Me.Grp_MultipleWb.Controls.Add(Me.GroupBox3)
        Me.Grp_MultipleWb.Controls.Add(Me.Chk_MultipleWb)
        Me.Grp_MultipleWb.Controls.Add(Me.GroupBox2)
        Me.Grp_MultipleWb.Controls.Add(Me.Btn_Eql)
        Me.Grp_MultipleWb.Controls.Add(Me.Chk_MultipleWb1)
        Me.Grp_MultipleWb.Controls.Add(Me.DataGridView2)
        Me.Grp_MultipleWb.Controls.Add(Me.Label4)
        Me.Grp_MultipleWb.Controls.Add(Me.lst_SecFld)
        Me.Grp_MultipleWb.Controls.Add(Me.Cbo_SecFile)
        Me.Grp_MultipleWb.Controls.Add(Me.Label6)
        Me.Grp_MultipleWb.Controls.Add(Me.lst_PriFld)
        Me.Grp_MultipleWb.Controls.Add(Me.Cbo_PriFile)
        Me.Grp_MultipleWb.Controls.Add(Me.Label3)
        Me.Grp_MultipleWb.Controls.Add(Me.Cbo_ActiveWb_Name)
        Me.Grp_MultipleWb.Controls.Add(Me.Label5)
        resources.ApplyResources(Me.Grp_MultipleWb, "Grp_MultipleWb")
        Me.Grp_MultipleWb.Name = "Grp_MultipleWb"
        Me.Grp_MultipleWb.TabStop = False
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.ForeColor = System.Drawing.Color.Blue
        Me.Label23.Name = "Label23"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.ForeColor = System.Drawing.Color.Blue
        Me.Label22.Name = "Label22"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.ForeColor = System.Drawing.Color.Blue
        Me.Label21.Name = "Label21"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.ForeColor = System.Drawing.Color.Blue
        Me.Label20.Name = "Label20"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.Name = "Label14"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.ForeColor = System.Drawing.Color.Blue
        Me.Label15.Name = "Label15"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.ForeColor = System.Drawing.Color.Blue
        Me.Label16.Name = "Label16"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.ForeColor = System.Drawing.Color.Blue
        Me.Label17.Name = "Label17"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lst_Cond)
        Me.GroupBox4.Controls.Add(Me.Btn_Remove)
        Me.GroupBox4.Controls.Add(Me.Chk_AllRecordsBoth)
        Me.GroupBox4.Controls.Add(Me.Chk_UnmatchBoth)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'lst_Cond
        '
        Me.lst_Cond.FormattingEnabled = True
        resources.ApplyResources(Me.lst_Cond, "lst_Cond")
        Me.lst_Cond.Name = "lst_Cond"
        '
        'Btn_Remove
        '
        resources.ApplyResources(Me.Btn_Remove, "Btn_Remove")
        Me.Btn_Remove.Name = "Btn_Remove"
        Me.Btn_Remove.UseVisualStyleBackColor = True
        '
        'Chk_AllRecordsBoth
        '
        resources.ApplyResources(Me.Chk_AllRecordsBoth, "Chk_AllRecordsBoth")
        Me.Chk_AllRecordsBoth.Name = "Chk_AllRecordsBoth"
        Me.Chk_AllRecordsBoth.UseVisualStyleBackColor = True
        '
        'Chk_UnmatchBoth
        '
        resources.ApplyResources(Me.Chk_UnmatchBoth, "Chk_UnmatchBoth")
        Me.Chk_UnmatchBoth.Name = "Chk_UnmatchBoth"
        Me.Chk_UnmatchBoth.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Chk_MatchBothTabl)
        Me.GroupBox3.Controls.Add(Me.Chk_PriFile)
        Me.GroupBox3.Controls.Add(Me.Chk_SecFile)
        Me.GroupBox3.Controls.Add(Me.Chk_AllPriFile)
        Me.GroupBox3.Controls.Add(Me.Chk_MW_SelectAll)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'Chk_MatchBothTabl
        '
        resources.ApplyResources(Me.Chk_MatchBothTabl, "Chk_MatchBothTabl")
        Me.Chk_MatchBothTabl.Name = "Chk_MatchBothTabl"
        Me.Chk_MatchBothTabl.UseVisualStyleBackColor = True
        '
        'Chk_PriFile
        '
        resources.ApplyResources(Me.Chk_PriFile, "Chk_PriFile")
        Me.Chk_PriFile.Name = "Chk_PriFile"
        Me.Chk_PriFile.UseVisualStyleBackColor = True
        '
        'Chk_SecFile
        '
        resources.ApplyResources(Me.Chk_SecFile, "Chk_SecFile")
        Me.Chk_SecFile.Name = "Chk_SecFile"
        Me.Chk_SecFile.UseVisualStyleBackColor = True
        '
        'Chk_AllPriFile
        '
        resources.ApplyResources(Me.Chk_AllPriFile, "Chk_AllPriFile")
        Me.Chk_AllPriFile.Name = "Chk_AllPriFile"
        Me.Chk_AllPriFile.UseVisualStyleBackColor = True
        '
        'Chk_MW_SelectAll
        '
        resources.ApplyResources(Me.Chk_MW_SelectAll, "Chk_MW_SelectAll")
        Me.Chk_MW_SelectAll.Name = "Chk_MW_SelectAll"
        Me.Chk_MW_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_MultipleWb
        '
        Me.Chk_MultipleWb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Chk_MultipleWb.FormattingEnabled = True
        resources.ApplyResources(Me.Chk_MultipleWb, "Chk_MultipleWb")
        Me.Chk_MultipleWb.Name = "Chk_MultipleWb"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Chk_SourceFile)
        Me.GroupBox2.Controls.Add(Me.btn_path)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.txt_name)
        Me.GroupBox2.Controls.Add(Me.txt_path)
        Me.GroupBox2.Controls.Add(Me.Rb_MB_Active)
        Me.GroupBox2.Controls.Add(Me.Rb_MB_New)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Chk_SourceFile
        '
        resources.ApplyResources(Me.Chk_SourceFile, "Chk_SourceFile")
        Me.Chk_SourceFile.Name = "Chk_SourceFile"
        Me.Chk_SourceFile.UseVisualStyleBackColor = True
        '
        'btn_path
        '
        resources.ApplyResources(Me.btn_path, "btn_path")
        Me.btn_path.Name = "btn_path"
        Me.btn_path.UseVisualStyleBackColor = True
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txt_name
        '
        resources.ApplyResources(Me.txt_name, "txt_name")
        Me.txt_name.Name = "txt_name"
        '
        'txt_path
        '
        resources.ApplyResources(Me.txt_path, "txt_path")
        Me.txt_path.Name = "txt_path"
        '
        'Rb_MB_Active
        '
        resources.ApplyResources(Me.Rb_MB_Active, "Rb_MB_Active")
        Me.Rb_MB_Active.Checked = True
        Me.Rb_MB_Active.Name = "Rb_MB_Active"
        Me.Rb_MB_Active.TabStop = True
        Me.Rb_MB_Active.UseVisualStyleBackColor = True
        '
        'Rb_MB_New
        '
        resources.ApplyResources(Me.Rb_MB_New, "Rb_MB_New")
        Me.Rb_MB_New.Name = "Rb_MB_New"
        Me.Rb_MB_New.UseVisualStyleBackColor = True
        '
        'Btn_Eql
        '
        resources.ApplyResources(Me.Btn_Eql, "Btn_Eql")
        Me.Btn_Eql.Name = "Btn_Eql"
        Me.Btn_Eql.UseVisualStyleBackColor = True
        '
        'Chk_MultipleWb1
        '
        Me.Chk_MultipleWb1.CheckOnClick = True
        Me.Chk_MultipleWb1.FormattingEnabled = True
        resources.ApplyResources(Me.Chk_MultipleWb1, "Chk_MultipleWb1")
        Me.Chk_MultipleWb1.Name = "Chk_MultipleWb1"
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AllowUserToOrderColumns = True
        Me.DataGridView2.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.DataGridView2, "DataGridView2")
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'lst_SecFld
        '
        Me.lst_SecFld.FormattingEnabled = True
        resources.ApplyResources(Me.lst_SecFld, "lst_SecFld")
        Me.lst_SecFld.Name = "lst_SecFld"
        '
        'Cbo_SecFile
        '
        Me.Cbo_SecFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SecFile.FormattingEnabled = True
        resources.ApplyResources(Me.Cbo_SecFile, "Cbo_SecFile")
        Me.Cbo_SecFile.Name = "Cbo_SecFile"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'lst_PriFld
        '
        Me.lst_PriFld.FormattingEnabled = True
        resources.ApplyResources(Me.lst_PriFld, "lst_PriFld")
        Me.lst_PriFld.Name = "lst_PriFld"
        '
        'Cbo_PriFile
        '
        Me.Cbo_PriFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_PriFile.FormattingEnabled = True
        resources.ApplyResources(Me.Cbo_PriFile, "Cbo_PriFile")
        Me.Cbo_PriFile.Name = "Cbo_PriFile"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Cbo_ActiveWb_Name
        '
        Me.Cbo_ActiveWb_Name.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_ActiveWb_Name.FormattingEnabled = True
        resources.ApplyResources(Me.Cbo_ActiveWb_Name, "Cbo_ActiveWb_Name")
        Me.Cbo_ActiveWb_Name.Name = "Cbo_ActiveWb_Name"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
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
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Name = "Label9"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.Name = "Label8"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'lblAccuSecFile
        '
        resources.ApplyResources(Me.lblAccuSecFile, "lblAccuSecFile")
        Me.lblAccuSecFile.Name = "lblAccuSecFile"
        '
        'lblAccuPriFile
        '
        resources.ApplyResources(Me.lblAccuPriFile, "lblAccuPriFile")
        Me.lblAccuPriFile.Name = "lblAccuPriFile"
        '
        'cboAccuSec
        '
        Me.cboAccuSec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccuSec.FormattingEnabled = True
        resources.ApplyResources(Me.cboAccuSec, "cboAccuSec")
        Me.cboAccuSec.Name = "cboAccuSec"
        '
        'cboAccuPri
        '
        Me.cboAccuPri.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccuPri.FormattingEnabled = True
        resources.ApplyResources(Me.cboAccuPri, "cboAccuPri")
        Me.cboAccuPri.Name = "cboAccuPri"
        '
        'lstAccuSecFlds
        '
        Me.lstAccuSecFlds.FormattingEnabled = True
        resources.ApplyResources(Me.lstAccuSecFlds, "lstAccuSecFlds")
        Me.lstAccuSecFlds.Name = "lstAccuSecFlds"
        Me.lstAccuSecFlds.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        '
        'lstAccuPriFlds
        '
        Me.lstAccuPriFlds.FormattingEnabled = True
        resources.ApplyResources(Me.lstAccuPriFlds, "lstAccuPriFlds")
        Me.lstAccuPriFlds.Name = "lstAccuPriFlds"
        Me.lstAccuPriFlds.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        '
        'chk_SelectAllSecondaryFields
        '
        resources.ApplyResources(Me.chk_SelectAllSecondaryFields, "chk_SelectAllSecondaryFields")
        Me.chk_SelectAllSecondaryFields.Name = "chk_SelectAllSecondaryFields"
        Me.chk_SelectAllSecondaryFields.UseVisualStyleBackColor = True
        '
        'chk_SelectAllPrimaryFields
        '
        resources.ApplyResources(Me.chk_SelectAllPrimaryFields, "chk_SelectAllPrimaryFields")
        Me.chk_SelectAllPrimaryFields.Checked = True
        Me.chk_SelectAllPrimaryFields.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_SelectAllPrimaryFields.Name = "chk_SelectAllPrimaryFields"
        Me.chk_SelectAllPrimaryFields.UseVisualStyleBackColor = True
        '
        'buttonOK
        '
        resources.ApplyResources(Me.buttonOK, "buttonOK")
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'buttonHelp
        '
        resources.ApplyResources(Me.buttonHelp, "buttonHelp")
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.buttonCancel, "buttonCancel")
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'CmdFX
        '
        resources.ApplyResources(Me.CmdFX, "CmdFX")
        Me.CmdFX.Name = "CmdFX"
        Me.CmdFX.UseVisualStyleBackColor = True
        '
        'txtCondition
        '
        Me.txtCondition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtCondition, "txtCondition")
        Me.txtCondition.Name = "txtCondition"
        '
        'lblEnterQuery
        '
        resources.ApplyResources(Me.lblEnterQuery, "lblEnterQuery")
        Me.lblEnterQuery.Name = "lblEnterQuery"
        '
        'OptAll
        '
        resources.ApplyResources(Me.OptAll, "OptAll")
        Me.OptAll.Checked = True
        Me.OptAll.Name = "OptAll"
        Me.OptAll.TabStop = True
        Me.OptAll.UseVisualStyleBackColor = True
        '
        'OptRange
        '
        resources.ApplyResources(Me.OptRange, "OptRange")
        Me.OptRange.Name = "OptRange"
        Me.OptRange.UseVisualStyleBackColor = True
        '
        'lblFrom
        '
        resources.ApplyResources(Me.lblFrom, "lblFrom")
        Me.lblFrom.Name = "lblFrom"
        '
        'lblTo
        '
        resources.ApplyResources(Me.lblTo, "lblTo")
        Me.lblTo.Name = "lblTo"
        '
        'txtFrom
        '
        Me.txtFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtFrom, "txtFrom")
        Me.txtFrom.Name = "txtFrom"
        '
        'txtTo
        '
        Me.txtTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtTo, "txtTo")
        Me.txtTo.Name = "txtTo"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Btn_QuickTip
        '
        resources.ApplyResources(Me.Btn_QuickTip, "Btn_QuickTip")
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'FrmJoinFiles
        '
        Me.AcceptButton = Me.buttonOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.buttonCancel
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.tabCtrlRelationJoinFiles)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.buttonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmJoinFiles"
        Me.tabCtrlRelationJoinFiles.ResumeLayout(False)
        Me.JoinFiles.ResumeLayout(False)
        Me.JoinFiles.PerformLayout()
        Me.GrpBoxJoinFiles.ResumeLayout(False)
        Me.GrpBoxJoinFiles.PerformLayout()
        Me.GrpBoxSelectMatchingFields.ResumeLayout(False)
        Me.Grb_ChkOption.ResumeLayout(False)
        Me.Grb_ChkOption.PerformLayout()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.Grb_SelectLocation.ResumeLayout(False)
        Me.Grb_SelectLocation.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Multiple.ResumeLayout(False)
        Me.Grp_MultipleWb.ResumeLayout(False)
        Me.Grp_MultipleWb.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
