Partial Class FrmASKeyField
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmASKeyField))
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.Summarise = New System.Windows.Forms.TabPage()
        Me.Accumulate = New System.Windows.Forms.TabPage()
        Me.Chk_GrowthFactor = New System.Windows.Forms.CheckBox()
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboAvailIndex = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblAvailableIndex = New System.Windows.Forms.Label()
        Me.GrpBoxAnalysisSummariseKeyFldAccumulateOn = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkBoxAverage = New System.Windows.Forms.CheckBox()
        Me.buttonNewIndex = New System.Windows.Forms.Button()
        Me.chkBocLast = New System.Windows.Forms.CheckBox()
        Me.chkBoxFirst = New System.Windows.Forms.CheckBox()
        Me.ChkSelectAll = New System.Windows.Forms.CheckBox()
        Me.lstAccuSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.GrpBoxAnalysisAccumKeyFldOnSelectOptionDummy = New System.Windows.Forms.GroupBox()
        Me.lstKeySelFlds = New System.Windows.Forms.CheckedListBox()
        Me.chkBoxTotal = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkBoxMax = New System.Windows.Forms.CheckBox()
        Me.chkBoxMin = New System.Windows.Forms.CheckBox()
        Me.chkBoxCount = New System.Windows.Forms.CheckBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GrpBoxAnalysisCount = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Rb_ComputeFromResult = New System.Windows.Forms.RadioButton()
        Me.Rb_ComputeDefault = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Btn_Add = New System.Windows.Forms.Button()
        Me.Txt_SelectedComputeCond = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Cbo_ComputeCond = New System.Windows.Forms.ComboBox()
        Me.GrpBoxSelectMatchingFields = New System.Windows.Forms.GroupBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.lstDifferenceFlds = New System.Windows.Forms.ListBox()
        Me.Btn_Difference = New System.Windows.Forms.Button()
        Me.Lbl_Sec_TotFld = New System.Windows.Forms.Label()
        Me.Lbl_PriTotFld = New System.Windows.Forms.Label()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Chk_Between = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Rb_Enter = New System.Windows.Forms.RadioButton()
        Me.Rb_Select = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnNumRemove = New System.Windows.Forms.Button()
        Me.lstAuthMatchingNumFlds = New System.Windows.Forms.ListBox()
        Me.CboInteger = New System.Windows.Forms.ComboBox()
        Me.lstAuthNumPriFlds = New System.Windows.Forms.ListBox()
        Me.Grp_FrmEntered = New System.Windows.Forms.GroupBox()
        Me.Lbl_From = New System.Windows.Forms.Label()
        Me.Lbl_To = New System.Windows.Forms.Label()
        Me.Txt_EnteredTo = New System.Windows.Forms.TextBox()
        Me.Txt_Entered = New System.Windows.Forms.TextBox()
        Me.Grp_Default = New System.Windows.Forms.GroupBox()
        Me.lstAuthSecNumFlds = New System.Windows.Forms.ListBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Rb_Comp_FromResults = New System.Windows.Forms.RadioButton()
        Me.Rb_Comp_Default = New System.Windows.Forms.RadioButton()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.ConditionRange = New System.Windows.Forms.TabPage()
        Me.GrpBoxAnalysisSummariseConditionRange = New System.Windows.Forms.GroupBox()
        Me.GrpBoxRangeDummy = New System.Windows.Forms.GroupBox()
        Me.txtTo = New System.Windows.Forms.NumericUpDown()
        Me.txtFrom = New System.Windows.Forms.NumericUpDown()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.OptRange = New System.Windows.Forms.RadioButton()
        Me.OptAll = New System.Windows.Forms.RadioButton()
        Me.GrpBoxConditionDummy = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblEnterQuery = New System.Windows.Forms.Label()
        Me.txtCondition = New System.Windows.Forms.TextBox()
        Me.CmdFX = New System.Windows.Forms.Button()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Chk_MVF = New System.Windows.Forms.CheckBox()
        Me.TabControl1.SuspendLayout()
        Me.Accumulate.SuspendLayout()
        Me.Grp_ResultOption.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GrpBoxAnalysisSummariseKeyFldAccumulateOn.SuspendLayout()
        Me.GrpBoxAnalysisAccumKeyFldOnSelectOptionDummy.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GrpBoxAnalysisCount.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GrpBoxSelectMatchingFields.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Grp_FrmEntered.SuspendLayout()
        Me.Grp_Default.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxAnalysisSummariseConditionRange.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Summarise)
        Me.TabControl1.Controls.Add(Me.Accumulate)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.ConditionRange)
        Me.TabControl1.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        '
        '
        '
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
        Me.TabControl1.DisplayStyleProvider.Radius = 22
        Me.TabControl1.DisplayStyleProvider.ShowTabCloser = False
        Me.TabControl1.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.TabControl1.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.TabControl1.HotTrack = True
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'Summarise
        '
        resources.ApplyResources(Me.Summarise, "Summarise")
        Me.Summarise.BackColor = System.Drawing.SystemColors.Control
        Me.Summarise.Name = "Summarise"
        '
        'Accumulate
        '
        resources.ApplyResources(Me.Accumulate, "Accumulate")
        Me.Accumulate.BackColor = System.Drawing.SystemColors.Control
        Me.Accumulate.Controls.Add(Me.Chk_GrowthFactor)
        Me.Accumulate.Controls.Add(Me.Grp_ResultOption)
        Me.Accumulate.Controls.Add(Me.GroupBox1)
        Me.Accumulate.Controls.Add(Me.GrpBoxAnalysisSummariseKeyFldAccumulateOn)
        Me.Accumulate.Name = "Accumulate"
        '
        'Chk_GrowthFactor
        '
        resources.ApplyResources(Me.Chk_GrowthFactor, "Chk_GrowthFactor")
        Me.Chk_GrowthFactor.Name = "Chk_GrowthFactor"
        Me.Chk_GrowthFactor.UseVisualStyleBackColor = True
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboAvailIndex)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lblAvailableIndex)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'cboAvailIndex
        '
        Me.cboAvailIndex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAvailIndex.FormattingEnabled = True
        resources.ApplyResources(Me.cboAvailIndex, "cboAvailIndex")
        Me.cboAvailIndex.Name = "cboAvailIndex"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Name = "Label5"
        '
        'lblAvailableIndex
        '
        resources.ApplyResources(Me.lblAvailableIndex, "lblAvailableIndex")
        Me.lblAvailableIndex.Name = "lblAvailableIndex"
        '
        'GrpBoxAnalysisSummariseKeyFldAccumulateOn
        '
        Me.GrpBoxAnalysisSummariseKeyFldAccumulateOn.Controls.Add(Me.lstKeySelFlds)
        Me.GrpBoxAnalysisSummariseKeyFldAccumulateOn.Controls.Add(Me.Label6)
        Me.GrpBoxAnalysisSummariseKeyFldAccumulateOn.Controls.Add(Me.chkBoxAverage)
        Me.GrpBoxAnalysisSummariseKeyFldAccumulateOn.Controls.Add(Me.buttonNewIndex)
        Me.GrpBoxAnalysisSummariseKeyFldAccumulateOn.Controls.Add(Me.chkBocLast)
        Me.GrpBoxAnalysisSummariseKeyFldAccumulateOn.Controls.Add(Me.chkBoxFirst)
        Me.GrpBoxAnalysisSummariseKeyFldAccumulateOn.Controls.Add(Me.ChkSelectAll)
        Me.GrpBoxAnalysisSummariseKeyFldAccumulateOn.Controls.Add(Me.lstAccuSelFlds)
        Me.GrpBoxAnalysisSummariseKeyFldAccumulateOn.Controls.Add(Me.GrpBoxAnalysisAccumKeyFldOnSelectOptionDummy)
        resources.ApplyResources(Me.GrpBoxAnalysisSummariseKeyFldAccumulateOn, "GrpBoxAnalysisSummariseKeyFldAccumulateOn")
        Me.GrpBoxAnalysisSummariseKeyFldAccumulateOn.Name = "GrpBoxAnalysisSummariseKeyFldAccumulateOn"
        Me.GrpBoxAnalysisSummariseKeyFldAccumulateOn.TabStop = False
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Name = "Label6"
        '
        'chkBoxAverage
        '
        resources.ApplyResources(Me.chkBoxAverage, "chkBoxAverage")
        Me.chkBoxAverage.Name = "chkBoxAverage"
        Me.chkBoxAverage.UseVisualStyleBackColor = True
        '
        'buttonNewIndex
        '
        resources.ApplyResources(Me.buttonNewIndex, "buttonNewIndex")
        Me.buttonNewIndex.Name = "buttonNewIndex"
        Me.buttonNewIndex.UseVisualStyleBackColor = True
        '
        'chkBocLast
        '
        resources.ApplyResources(Me.chkBocLast, "chkBocLast")
        Me.chkBocLast.Name = "chkBocLast"
        Me.chkBocLast.UseVisualStyleBackColor = True
        '
        'chkBoxFirst
        '
        resources.ApplyResources(Me.chkBoxFirst, "chkBoxFirst")
        Me.chkBoxFirst.Name = "chkBoxFirst"
        Me.chkBoxFirst.UseVisualStyleBackColor = True
        '
        'ChkSelectAll
        '
        resources.ApplyResources(Me.ChkSelectAll, "ChkSelectAll")
        Me.ChkSelectAll.Name = "ChkSelectAll"
        Me.ChkSelectAll.UseVisualStyleBackColor = True
        '
        'lstAccuSelFlds
        '
        Me.lstAccuSelFlds.CheckOnClick = True
        Me.lstAccuSelFlds.FormattingEnabled = True
        resources.ApplyResources(Me.lstAccuSelFlds, "lstAccuSelFlds")
        Me.lstAccuSelFlds.Name = "lstAccuSelFlds"
        '
        'GrpBoxAnalysisAccumKeyFldOnSelectOptionDummy
        '
        Me.GrpBoxAnalysisAccumKeyFldOnSelectOptionDummy.Controls.Add(Me.Chk_MVF)
        Me.GrpBoxAnalysisAccumKeyFldOnSelectOptionDummy.Controls.Add(Me.chkBoxTotal)
        Me.GrpBoxAnalysisAccumKeyFldOnSelectOptionDummy.Controls.Add(Me.Label4)
        Me.GrpBoxAnalysisAccumKeyFldOnSelectOptionDummy.Controls.Add(Me.chkBoxMax)
        Me.GrpBoxAnalysisAccumKeyFldOnSelectOptionDummy.Controls.Add(Me.chkBoxMin)
        Me.GrpBoxAnalysisAccumKeyFldOnSelectOptionDummy.Controls.Add(Me.chkBoxCount)
        resources.ApplyResources(Me.GrpBoxAnalysisAccumKeyFldOnSelectOptionDummy, "GrpBoxAnalysisAccumKeyFldOnSelectOptionDummy")
        Me.GrpBoxAnalysisAccumKeyFldOnSelectOptionDummy.Name = "GrpBoxAnalysisAccumKeyFldOnSelectOptionDummy"
        Me.GrpBoxAnalysisAccumKeyFldOnSelectOptionDummy.TabStop = False
        '
        'lstKeySelFlds
        '
        Me.lstKeySelFlds.CheckOnClick = True
        resources.ApplyResources(Me.lstKeySelFlds, "lstKeySelFlds")
        Me.lstKeySelFlds.FormattingEnabled = True
        Me.lstKeySelFlds.Name = "lstKeySelFlds"
        '
        'chkBoxTotal
        '
        resources.ApplyResources(Me.chkBoxTotal, "chkBoxTotal")
        Me.chkBoxTotal.Name = "chkBoxTotal"
        Me.chkBoxTotal.UseVisualStyleBackColor = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Name = "Label4"
        '
        'chkBoxMax
        '
        resources.ApplyResources(Me.chkBoxMax, "chkBoxMax")
        Me.chkBoxMax.Name = "chkBoxMax"
        Me.chkBoxMax.UseVisualStyleBackColor = True
        '
        'chkBoxMin
        '
        resources.ApplyResources(Me.chkBoxMin, "chkBoxMin")
        Me.chkBoxMin.Name = "chkBoxMin"
        Me.chkBoxMin.UseVisualStyleBackColor = True
        '
        'chkBoxCount
        '
        resources.ApplyResources(Me.chkBoxCount, "chkBoxCount")
        Me.chkBoxCount.Name = "chkBoxCount"
        Me.chkBoxCount.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.GrpBoxAnalysisCount)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        '
        'GrpBoxAnalysisCount
        '
        Me.GrpBoxAnalysisCount.Controls.Add(Me.Label1)
        Me.GrpBoxAnalysisCount.Controls.Add(Me.lstGrpSelFlds)
        resources.ApplyResources(Me.GrpBoxAnalysisCount, "GrpBoxAnalysisCount")
        Me.GrpBoxAnalysisCount.Name = "GrpBoxAnalysisCount"
        Me.GrpBoxAnalysisCount.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.CheckOnClick = True
        Me.lstGrpSelFlds.FormattingEnabled = True
        resources.ApplyResources(Me.lstGrpSelFlds, "lstGrpSelFlds")
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.GroupBox4)
        Me.TabPage3.Controls.Add(Me.Label3)
        Me.TabPage3.Controls.Add(Me.Btn_Add)
        Me.TabPage3.Controls.Add(Me.Txt_SelectedComputeCond)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Controls.Add(Me.Label8)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me.Cbo_ComputeCond)
        Me.TabPage3.Controls.Add(Me.GrpBoxSelectMatchingFields)
        Me.TabPage3.Controls.Add(Me.Btn_Difference)
        Me.TabPage3.Controls.Add(Me.Lbl_Sec_TotFld)
        Me.TabPage3.Controls.Add(Me.Lbl_PriTotFld)
        Me.TabPage3.Controls.Add(Me.ListBox2)
        Me.TabPage3.Controls.Add(Me.ListBox1)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.Rb_ComputeFromResult)
        Me.GroupBox4.Controls.Add(Me.Rb_ComputeDefault)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.ForeColor = System.Drawing.Color.Blue
        Me.Label16.Name = "Label16"
        '
        'Rb_ComputeFromResult
        '
        resources.ApplyResources(Me.Rb_ComputeFromResult, "Rb_ComputeFromResult")
        Me.Rb_ComputeFromResult.Name = "Rb_ComputeFromResult"
        Me.Rb_ComputeFromResult.TabStop = True
        Me.Rb_ComputeFromResult.UseVisualStyleBackColor = True
        '
        'Rb_ComputeDefault
        '
        resources.ApplyResources(Me.Rb_ComputeDefault, "Rb_ComputeDefault")
        Me.Rb_ComputeDefault.Checked = True
        Me.Rb_ComputeDefault.Name = "Rb_ComputeDefault"
        Me.Rb_ComputeDefault.TabStop = True
        Me.Rb_ComputeDefault.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Name = "Label3"
        '
        'Btn_Add
        '
        resources.ApplyResources(Me.Btn_Add, "Btn_Add")
        Me.Btn_Add.Name = "Btn_Add"
        Me.Btn_Add.UseVisualStyleBackColor = True
        '
        'Txt_SelectedComputeCond
        '
        resources.ApplyResources(Me.Txt_SelectedComputeCond, "Txt_SelectedComputeCond")
        Me.Txt_SelectedComputeCond.Name = "Txt_SelectedComputeCond"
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
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Name = "Label7"
        '
        'Cbo_ComputeCond
        '
        Me.Cbo_ComputeCond.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_ComputeCond.FormattingEnabled = True
        resources.ApplyResources(Me.Cbo_ComputeCond, "Cbo_ComputeCond")
        Me.Cbo_ComputeCond.Name = "Cbo_ComputeCond"
        '
        'GrpBoxSelectMatchingFields
        '
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.btnRemove)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.lstDifferenceFlds)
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
        'lstDifferenceFlds
        '
        resources.ApplyResources(Me.lstDifferenceFlds, "lstDifferenceFlds")
        Me.lstDifferenceFlds.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lstDifferenceFlds.FormattingEnabled = True
        Me.lstDifferenceFlds.Name = "lstDifferenceFlds"
        '
        'Btn_Difference
        '
        resources.ApplyResources(Me.Btn_Difference, "Btn_Difference")
        Me.Btn_Difference.Name = "Btn_Difference"
        Me.Btn_Difference.UseVisualStyleBackColor = True
        '
        'Lbl_Sec_TotFld
        '
        resources.ApplyResources(Me.Lbl_Sec_TotFld, "Lbl_Sec_TotFld")
        Me.Lbl_Sec_TotFld.Name = "Lbl_Sec_TotFld"
        '
        'Lbl_PriTotFld
        '
        resources.ApplyResources(Me.Lbl_PriTotFld, "Lbl_PriTotFld")
        Me.Lbl_PriTotFld.Name = "Lbl_PriTotFld"
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        resources.ApplyResources(Me.ListBox2, "ListBox2")
        Me.ListBox2.Name = "ListBox2"
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        resources.ApplyResources(Me.ListBox1, "ListBox1")
        Me.ListBox1.Name = "ListBox1"
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.GroupBox3)
        Me.TabPage4.Controls.Add(Me.GroupBox6)
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Name = "TabPage4"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Chk_Between)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Rb_Enter)
        Me.GroupBox3.Controls.Add(Me.Rb_Select)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.btnNumRemove)
        Me.GroupBox3.Controls.Add(Me.lstAuthMatchingNumFlds)
        Me.GroupBox3.Controls.Add(Me.CboInteger)
        Me.GroupBox3.Controls.Add(Me.lstAuthNumPriFlds)
        Me.GroupBox3.Controls.Add(Me.Grp_FrmEntered)
        Me.GroupBox3.Controls.Add(Me.Grp_Default)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'Chk_Between
        '
        resources.ApplyResources(Me.Chk_Between, "Chk_Between")
        Me.Chk_Between.Name = "Chk_Between"
        Me.Chk_Between.UseVisualStyleBackColor = True
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Rb_Enter
        '
        resources.ApplyResources(Me.Rb_Enter, "Rb_Enter")
        Me.Rb_Enter.Name = "Rb_Enter"
        Me.Rb_Enter.UseVisualStyleBackColor = True
        '
        'Rb_Select
        '
        resources.ApplyResources(Me.Rb_Select, "Rb_Select")
        Me.Rb_Select.Checked = True
        Me.Rb_Select.Name = "Rb_Select"
        Me.Rb_Select.TabStop = True
        Me.Rb_Select.UseVisualStyleBackColor = True
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Name = "Label11"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.Name = "Label12"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.Name = "Label13"
        '
        'btnNumRemove
        '
        resources.ApplyResources(Me.btnNumRemove, "btnNumRemove")
        Me.btnNumRemove.Name = "btnNumRemove"
        Me.btnNumRemove.UseVisualStyleBackColor = True
        '
        'lstAuthMatchingNumFlds
        '
        Me.lstAuthMatchingNumFlds.FormattingEnabled = True
        resources.ApplyResources(Me.lstAuthMatchingNumFlds, "lstAuthMatchingNumFlds")
        Me.lstAuthMatchingNumFlds.Name = "lstAuthMatchingNumFlds"
        '
        'CboInteger
        '
        Me.CboInteger.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboInteger.FormattingEnabled = True
        Me.CboInteger.Items.AddRange(New Object() {resources.GetString("CboInteger.Items"), resources.GetString("CboInteger.Items1"), resources.GetString("CboInteger.Items2"), resources.GetString("CboInteger.Items3"), resources.GetString("CboInteger.Items4"), resources.GetString("CboInteger.Items5")})
        resources.ApplyResources(Me.CboInteger, "CboInteger")
        Me.CboInteger.Name = "CboInteger"
        '
        'lstAuthNumPriFlds
        '
        Me.lstAuthNumPriFlds.FormattingEnabled = True
        resources.ApplyResources(Me.lstAuthNumPriFlds, "lstAuthNumPriFlds")
        Me.lstAuthNumPriFlds.Name = "lstAuthNumPriFlds"
        '
        'Grp_FrmEntered
        '
        Me.Grp_FrmEntered.Controls.Add(Me.Lbl_From)
        Me.Grp_FrmEntered.Controls.Add(Me.Lbl_To)
        Me.Grp_FrmEntered.Controls.Add(Me.Txt_EnteredTo)
        Me.Grp_FrmEntered.Controls.Add(Me.Txt_Entered)
        resources.ApplyResources(Me.Grp_FrmEntered, "Grp_FrmEntered")
        Me.Grp_FrmEntered.Name = "Grp_FrmEntered"
        Me.Grp_FrmEntered.TabStop = False
        '
        'Lbl_From
        '
        resources.ApplyResources(Me.Lbl_From, "Lbl_From")
        Me.Lbl_From.Name = "Lbl_From"
        '
        'Lbl_To
        '
        resources.ApplyResources(Me.Lbl_To, "Lbl_To")
        Me.Lbl_To.Name = "Lbl_To"
        '
        'Txt_EnteredTo
        '
        resources.ApplyResources(Me.Txt_EnteredTo, "Txt_EnteredTo")
        Me.Txt_EnteredTo.Name = "Txt_EnteredTo"
        '
        'Txt_Entered
        '
        resources.ApplyResources(Me.Txt_Entered, "Txt_Entered")
        Me.Txt_Entered.Name = "Txt_Entered"
        '
        'Grp_Default
        '
        Me.Grp_Default.Controls.Add(Me.lstAuthSecNumFlds)
        resources.ApplyResources(Me.Grp_Default, "Grp_Default")
        Me.Grp_Default.Name = "Grp_Default"
        Me.Grp_Default.TabStop = False
        '
        'lstAuthSecNumFlds
        '
        Me.lstAuthSecNumFlds.FormattingEnabled = True
        resources.ApplyResources(Me.lstAuthSecNumFlds, "lstAuthSecNumFlds")
        Me.lstAuthSecNumFlds.Name = "lstAuthSecNumFlds"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.Rb_Comp_FromResults)
        Me.GroupBox6.Controls.Add(Me.Rb_Comp_Default)
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.Name = "Label14"
        '
        'Rb_Comp_FromResults
        '
        resources.ApplyResources(Me.Rb_Comp_FromResults, "Rb_Comp_FromResults")
        Me.Rb_Comp_FromResults.Name = "Rb_Comp_FromResults"
        Me.Rb_Comp_FromResults.TabStop = True
        Me.Rb_Comp_FromResults.UseVisualStyleBackColor = True
        '
        'Rb_Comp_Default
        '
        resources.ApplyResources(Me.Rb_Comp_Default, "Rb_Comp_Default")
        Me.Rb_Comp_Default.Checked = True
        Me.Rb_Comp_Default.Name = "Rb_Comp_Default"
        Me.Rb_Comp_Default.TabStop = True
        Me.Rb_Comp_Default.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.Lst_SelInputFld)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        '
        'Chk_LstSelFldSelAll
        '
        resources.ApplyResources(Me.Chk_LstSelFldSelAll, "Chk_LstSelFldSelAll")
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        resources.ApplyResources(Me.Lst_SelInputFld, "Lst_SelInputFld")
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        '
        'ConditionRange
        '
        resources.ApplyResources(Me.ConditionRange, "ConditionRange")
        Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
        Me.ConditionRange.Controls.Add(Me.GrpBoxAnalysisSummariseConditionRange)
        Me.ConditionRange.Name = "ConditionRange"
        '
        'GrpBoxAnalysisSummariseConditionRange
        '
        Me.GrpBoxAnalysisSummariseConditionRange.Controls.Add(Me.GrpBoxRangeDummy)
        Me.GrpBoxAnalysisSummariseConditionRange.Controls.Add(Me.GrpBoxConditionDummy)
        resources.ApplyResources(Me.GrpBoxAnalysisSummariseConditionRange, "GrpBoxAnalysisSummariseConditionRange")
        Me.GrpBoxAnalysisSummariseConditionRange.Name = "GrpBoxAnalysisSummariseConditionRange"
        Me.GrpBoxAnalysisSummariseConditionRange.TabStop = False
        '
        'GrpBoxRangeDummy
        '
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptRange)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptAll)
        resources.ApplyResources(Me.GrpBoxRangeDummy, "GrpBoxRangeDummy")
        Me.GrpBoxRangeDummy.Name = "GrpBoxRangeDummy"
        Me.GrpBoxRangeDummy.TabStop = False
        '
        'txtTo
        '
        Me.txtTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtTo, "txtTo")
        Me.txtTo.Name = "txtTo"
        '
        'txtFrom
        '
        Me.txtFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtFrom, "txtFrom")
        Me.txtFrom.Name = "txtFrom"
        '
        'lblTo
        '
        resources.ApplyResources(Me.lblTo, "lblTo")
        Me.lblTo.Name = "lblTo"
        '
        'lblFrom
        '
        resources.ApplyResources(Me.lblFrom, "lblFrom")
        Me.lblFrom.Name = "lblFrom"
        '
        'OptRange
        '
        resources.ApplyResources(Me.OptRange, "OptRange")
        Me.OptRange.Name = "OptRange"
        Me.OptRange.UseVisualStyleBackColor = True
        '
        'OptAll
        '
        resources.ApplyResources(Me.OptAll, "OptAll")
        Me.OptAll.Checked = True
        Me.OptAll.Name = "OptAll"
        Me.OptAll.TabStop = True
        Me.OptAll.UseVisualStyleBackColor = True
        '
        'GrpBoxConditionDummy
        '
        Me.GrpBoxConditionDummy.Controls.Add(Me.Label10)
        Me.GrpBoxConditionDummy.Controls.Add(Me.lblEnterQuery)
        Me.GrpBoxConditionDummy.Controls.Add(Me.txtCondition)
        Me.GrpBoxConditionDummy.Controls.Add(Me.CmdFX)
        resources.ApplyResources(Me.GrpBoxConditionDummy, "GrpBoxConditionDummy")
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.TabStop = False
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Name = "Label10"
        '
        'lblEnterQuery
        '
        resources.ApplyResources(Me.lblEnterQuery, "lblEnterQuery")
        Me.lblEnterQuery.Name = "lblEnterQuery"
        '
        'txtCondition
        '
        Me.txtCondition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtCondition, "txtCondition")
        Me.txtCondition.Name = "txtCondition"
        '
        'CmdFX
        '
        resources.ApplyResources(Me.CmdFX, "CmdFX")
        Me.CmdFX.Name = "CmdFX"
        Me.CmdFX.UseVisualStyleBackColor = True
        '
        'buttonHelp
        '
        resources.ApplyResources(Me.buttonHelp, "buttonHelp")
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'buttonOK
        '
        resources.ApplyResources(Me.buttonOK, "buttonOK")
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.buttonCancel, "buttonCancel")
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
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
        'Chk_MVF
        '
        resources.ApplyResources(Me.Chk_MVF, "Chk_MVF")
        Me.Chk_MVF.Name = "Chk_MVF"
        Me.Chk_MVF.UseVisualStyleBackColor = True
        '
        'FrmASKeyField
        '
        Me.AcceptButton = Me.buttonOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.buttonCancel
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmASKeyField"
        Me.TabControl1.ResumeLayout(False)
        Me.Accumulate.ResumeLayout(False)
        Me.Accumulate.PerformLayout()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GrpBoxAnalysisSummariseKeyFldAccumulateOn.ResumeLayout(False)
        Me.GrpBoxAnalysisSummariseKeyFldAccumulateOn.PerformLayout()
        Me.GrpBoxAnalysisAccumKeyFldOnSelectOptionDummy.ResumeLayout(False)
        Me.GrpBoxAnalysisAccumKeyFldOnSelectOptionDummy.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.GrpBoxAnalysisCount.ResumeLayout(False)
        Me.GrpBoxAnalysisCount.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GrpBoxSelectMatchingFields.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Grp_FrmEntered.ResumeLayout(False)
        Me.Grp_FrmEntered.PerformLayout()
        Me.Grp_Default.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxAnalysisSummariseConditionRange.ResumeLayout(False)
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
