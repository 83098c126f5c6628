Partial Class FrmTopToLastXRecords
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTopToLastXRecords))
        Me.tabDataTopLast = New System.Windows.Forms.CustomTabControl()
        Me.TopLast = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Grp_DisplayOptions = New System.Windows.Forms.GroupBox()
        Me.Rb_Percentage = New System.Windows.Forms.RadioButton()
        Me.Rb_Records = New System.Windows.Forms.RadioButton()
        Me.TxtRecords = New System.Windows.Forms.TextBox()
        Me.Lbl_DisplayOptions = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.radioBottom = New System.Windows.Forms.RadioButton()
        Me.radioTop = New System.Windows.Forms.RadioButton()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Rb_Distinct = New System.Windows.Forms.RadioButton()
        Me.Rb_All = New System.Windows.Forms.RadioButton()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Chk_3DReports = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Grp_NumFieldSort = New System.Windows.Forms.GroupBox()
        Me.rb_TrColAsc = New System.Windows.Forms.RadioButton()
        Me.rb_TrColDesc = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RadioSummary = New System.Windows.Forms.RadioButton()
        Me.RadioDetails = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Chk_Bottom = New System.Windows.Forms.CheckBox()
        Me.Chk_Top = New System.Windows.Forms.CheckBox()
        Me.ListBoxValues = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Grp_SelPos = New System.Windows.Forms.GroupBox()
        Me.rb_BelowData = New System.Windows.Forms.RadioButton()
        Me.rb_RightofData = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.rb_SparkLine = New System.Windows.Forms.RadioButton()
        Me.rb_Chart = New System.Windows.Forms.RadioButton()
        Me.grp_Selworksheet = New System.Windows.Forms.GroupBox()
        Me.rb_newsheet = New System.Windows.Forms.RadioButton()
        Me.rb_Activesheet = New System.Windows.Forms.RadioButton()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Chk_MVF = New System.Windows.Forms.CheckBox()
        Me.Chk_Maximum = New System.Windows.Forms.CheckBox()
        Me.Chk_Minimum = New System.Windows.Forms.CheckBox()
        Me.Chk_Average = New System.Windows.Forms.CheckBox()
        Me.Chk_Sum = New System.Windows.Forms.CheckBox()
        Me.Chk_Count = New System.Windows.Forms.CheckBox()
        Me.Grp_TrendCondition = New System.Windows.Forms.GroupBox()
        Me.Chk_Variances = New System.Windows.Forms.CheckBox()
        Me.Chk_Count_Occurrence = New System.Windows.Forms.CheckBox()
        Me.txt_Resultcondition = New System.Windows.Forms.TextBox()
        Me.txt_TrendCondtion = New System.Windows.Forms.TextBox()
        Me.Grp_Sparklines = New System.Windows.Forms.GroupBox()
        Me.rb_winLoss = New System.Windows.Forms.RadioButton()
        Me.rb_Column = New System.Windows.Forms.RadioButton()
        Me.rb_Lines = New System.Windows.Forms.RadioButton()
        Me.Grp_ChartOptions = New System.Windows.Forms.GroupBox()
        Me.Rb_DisplayForm = New System.Windows.Forms.RadioButton()
        Me.Rb_WorkSheet = New System.Windows.Forms.RadioButton()
        Me.Group = New System.Windows.Forms.TabPage()
        Me.GrpBoxAnalysisTotalGroup = New System.Windows.Forms.GroupBox()
        Me.ChkUnselectAll = New System.Windows.Forms.CheckBox()
        Me.ChkSelectAll = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.GroupBy = New System.Windows.Forms.TabPage()
        Me.Grp_PriFieldSort = New System.Windows.Forms.GroupBox()
        Me.rb_PriDescending = New System.Windows.Forms.RadioButton()
        Me.rb_PriAscending = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Cbo_GrpByFld = New System.Windows.Forms.ComboBox()
        Me.Chk_GrpBy_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Chlb_GrpBy_Flds = New System.Windows.Forms.CheckedListBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.ConditionRange = New System.Windows.Forms.TabPage()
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
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.tabDataTopLast.SuspendLayout()
        Me.TopLast.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Grp_DisplayOptions.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.Grp_NumFieldSort.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Grp_SelPos.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.grp_Selworksheet.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Grp_TrendCondition.SuspendLayout()
        Me.Grp_Sparklines.SuspendLayout()
        Me.Grp_ChartOptions.SuspendLayout()
        Me.Group.SuspendLayout()
        Me.GrpBoxAnalysisTotalGroup.SuspendLayout()
        Me.GroupBy.SuspendLayout()
        Me.Grp_PriFieldSort.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabDataTopLast
        '
        Me.tabDataTopLast.Controls.Add(Me.TopLast)
        Me.tabDataTopLast.Controls.Add(Me.TabPage2)
        Me.tabDataTopLast.Controls.Add(Me.Group)
        Me.tabDataTopLast.Controls.Add(Me.GroupBy)
        Me.tabDataTopLast.Controls.Add(Me.TabPage1)
        Me.tabDataTopLast.Controls.Add(Me.ConditionRange)
        Me.tabDataTopLast.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.tabDataTopLast.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabDataTopLast.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabDataTopLast.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabDataTopLast.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabDataTopLast.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabDataTopLast.DisplayStyleProvider.FocusTrack = False
        Me.tabDataTopLast.DisplayStyleProvider.HotTrack = True
        Me.tabDataTopLast.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabDataTopLast.DisplayStyleProvider.Opacity = 1.0!
        Me.tabDataTopLast.DisplayStyleProvider.Overlap = 16
        Me.tabDataTopLast.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabDataTopLast.DisplayStyleProvider.Radius = 16
        Me.tabDataTopLast.DisplayStyleProvider.ShowTabCloser = False
        Me.tabDataTopLast.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabDataTopLast.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabDataTopLast.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabDataTopLast.HotTrack = True
        resources.ApplyResources(Me.tabDataTopLast, "tabDataTopLast")
        Me.tabDataTopLast.Name = "tabDataTopLast"
        Me.tabDataTopLast.SelectedIndex = 0
        Me.tabDataTopLast.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        '
        'TopLast
        '
        resources.ApplyResources(Me.TopLast, "TopLast")
        Me.TopLast.BackColor = System.Drawing.SystemColors.Control
        Me.TopLast.Controls.Add(Me.GroupBox1)
        Me.TopLast.Name = "TopLast"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.Grp_DisplayOptions)
        Me.GroupBox1.Controls.Add(Me.radioBottom)
        Me.GroupBox1.Controls.Add(Me.radioTop)
        Me.GroupBox1.Controls.Add(Me.GroupBox7)
        Me.GroupBox1.Controls.Add(Me.Chk_3DReports)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Grp_NumFieldSort)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.ListBoxValues)
        Me.GroupBox1.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Grp_DisplayOptions
        '
        Me.Grp_DisplayOptions.Controls.Add(Me.Rb_Percentage)
        Me.Grp_DisplayOptions.Controls.Add(Me.Rb_Records)
        Me.Grp_DisplayOptions.Controls.Add(Me.TxtRecords)
        Me.Grp_DisplayOptions.Controls.Add(Me.Lbl_DisplayOptions)
        Me.Grp_DisplayOptions.Controls.Add(Me.Label3)
        Me.Grp_DisplayOptions.Controls.Add(Me.Label5)
        resources.ApplyResources(Me.Grp_DisplayOptions, "Grp_DisplayOptions")
        Me.Grp_DisplayOptions.Name = "Grp_DisplayOptions"
        Me.Grp_DisplayOptions.TabStop = False
        '
        'Rb_Percentage
        '
        resources.ApplyResources(Me.Rb_Percentage, "Rb_Percentage")
        Me.Rb_Percentage.Name = "Rb_Percentage"
        Me.Rb_Percentage.UseVisualStyleBackColor = True
        '
        'Rb_Records
        '
        resources.ApplyResources(Me.Rb_Records, "Rb_Records")
        Me.Rb_Records.Checked = True
        Me.Rb_Records.Name = "Rb_Records"
        Me.Rb_Records.TabStop = True
        Me.Rb_Records.UseVisualStyleBackColor = True
        '
        'TxtRecords
        '
        resources.ApplyResources(Me.TxtRecords, "TxtRecords")
        Me.TxtRecords.Name = "TxtRecords"
        '
        'Lbl_DisplayOptions
        '
        resources.ApplyResources(Me.Lbl_DisplayOptions, "Lbl_DisplayOptions")
        Me.Lbl_DisplayOptions.Name = "Lbl_DisplayOptions"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'radioBottom
        '
        resources.ApplyResources(Me.radioBottom, "radioBottom")
        Me.radioBottom.Name = "radioBottom"
        Me.radioBottom.TabStop = True
        Me.radioBottom.UseVisualStyleBackColor = True
        '
        'radioTop
        '
        resources.ApplyResources(Me.radioTop, "radioTop")
        Me.radioTop.Name = "radioTop"
        Me.radioTop.TabStop = True
        Me.radioTop.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label14)
        Me.GroupBox7.Controls.Add(Me.Rb_Distinct)
        Me.GroupBox7.Controls.Add(Me.Rb_All)
        Me.GroupBox7.Controls.Add(Me.Label13)
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Rb_Distinct
        '
        resources.ApplyResources(Me.Rb_Distinct, "Rb_Distinct")
        Me.Rb_Distinct.Checked = True
        Me.Rb_Distinct.Name = "Rb_Distinct"
        Me.Rb_Distinct.TabStop = True
        Me.Rb_Distinct.UseVisualStyleBackColor = True
        '
        'Rb_All
        '
        resources.ApplyResources(Me.Rb_All, "Rb_All")
        Me.Rb_All.Name = "Rb_All"
        Me.Rb_All.UseVisualStyleBackColor = True
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.Name = "Label13"
        '
        'Chk_3DReports
        '
        resources.ApplyResources(Me.Chk_3DReports, "Chk_3DReports")
        Me.Chk_3DReports.Name = "Chk_3DReports"
        Me.Chk_3DReports.UseVisualStyleBackColor = True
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
        'Grp_NumFieldSort
        '
        Me.Grp_NumFieldSort.Controls.Add(Me.rb_TrColAsc)
        Me.Grp_NumFieldSort.Controls.Add(Me.rb_TrColDesc)
        resources.ApplyResources(Me.Grp_NumFieldSort, "Grp_NumFieldSort")
        Me.Grp_NumFieldSort.Name = "Grp_NumFieldSort"
        Me.Grp_NumFieldSort.TabStop = False
        '
        'rb_TrColAsc
        '
        resources.ApplyResources(Me.rb_TrColAsc, "rb_TrColAsc")
        Me.rb_TrColAsc.Name = "rb_TrColAsc"
        Me.rb_TrColAsc.UseVisualStyleBackColor = True
        '
        'rb_TrColDesc
        '
        resources.ApplyResources(Me.rb_TrColDesc, "rb_TrColDesc")
        Me.rb_TrColDesc.Checked = True
        Me.rb_TrColDesc.Name = "rb_TrColDesc"
        Me.rb_TrColDesc.TabStop = True
        Me.rb_TrColDesc.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RadioSummary)
        Me.GroupBox3.Controls.Add(Me.RadioDetails)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'RadioSummary
        '
        resources.ApplyResources(Me.RadioSummary, "RadioSummary")
        Me.RadioSummary.Name = "RadioSummary"
        Me.RadioSummary.TabStop = True
        Me.RadioSummary.UseVisualStyleBackColor = True
        '
        'RadioDetails
        '
        resources.ApplyResources(Me.RadioDetails, "RadioDetails")
        Me.RadioDetails.Name = "RadioDetails"
        Me.RadioDetails.TabStop = True
        Me.RadioDetails.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Chk_Bottom)
        Me.GroupBox2.Controls.Add(Me.Chk_Top)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Chk_Bottom
        '
        resources.ApplyResources(Me.Chk_Bottom, "Chk_Bottom")
        Me.Chk_Bottom.Name = "Chk_Bottom"
        Me.Chk_Bottom.UseVisualStyleBackColor = True
        '
        'Chk_Top
        '
        resources.ApplyResources(Me.Chk_Top, "Chk_Top")
        Me.Chk_Top.Checked = True
        Me.Chk_Top.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Top.Name = "Chk_Top"
        Me.Chk_Top.UseVisualStyleBackColor = True
        '
        'ListBoxValues
        '
        Me.ListBoxValues.FormattingEnabled = True
        resources.ApplyResources(Me.ListBoxValues, "ListBoxValues")
        Me.ListBoxValues.Name = "ListBoxValues"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Grp_SelPos)
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Controls.Add(Me.grp_Selworksheet)
        Me.TabPage2.Controls.Add(Me.Chk_SelectAll)
        Me.TabPage2.Controls.Add(Me.GroupBox6)
        Me.TabPage2.Controls.Add(Me.Grp_TrendCondition)
        Me.TabPage2.Controls.Add(Me.Grp_Sparklines)
        Me.TabPage2.Controls.Add(Me.Grp_ChartOptions)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        '
        'Grp_SelPos
        '
        Me.Grp_SelPos.Controls.Add(Me.rb_BelowData)
        Me.Grp_SelPos.Controls.Add(Me.rb_RightofData)
        resources.ApplyResources(Me.Grp_SelPos, "Grp_SelPos")
        Me.Grp_SelPos.Name = "Grp_SelPos"
        Me.Grp_SelPos.TabStop = False
        '
        'rb_BelowData
        '
        resources.ApplyResources(Me.rb_BelowData, "rb_BelowData")
        Me.rb_BelowData.Name = "rb_BelowData"
        Me.rb_BelowData.UseVisualStyleBackColor = True
        '
        'rb_RightofData
        '
        resources.ApplyResources(Me.rb_RightofData, "rb_RightofData")
        Me.rb_RightofData.Checked = True
        Me.rb_RightofData.Name = "rb_RightofData"
        Me.rb_RightofData.TabStop = True
        Me.rb_RightofData.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.rb_SparkLine)
        Me.GroupBox5.Controls.Add(Me.rb_Chart)
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'rb_SparkLine
        '
        resources.ApplyResources(Me.rb_SparkLine, "rb_SparkLine")
        Me.rb_SparkLine.Checked = True
        Me.rb_SparkLine.Name = "rb_SparkLine"
        Me.rb_SparkLine.TabStop = True
        Me.rb_SparkLine.UseVisualStyleBackColor = True
        '
        'rb_Chart
        '
        resources.ApplyResources(Me.rb_Chart, "rb_Chart")
        Me.rb_Chart.Name = "rb_Chart"
        Me.rb_Chart.UseVisualStyleBackColor = True
        '
        'grp_Selworksheet
        '
        Me.grp_Selworksheet.Controls.Add(Me.rb_newsheet)
        Me.grp_Selworksheet.Controls.Add(Me.rb_Activesheet)
        resources.ApplyResources(Me.grp_Selworksheet, "grp_Selworksheet")
        Me.grp_Selworksheet.Name = "grp_Selworksheet"
        Me.grp_Selworksheet.TabStop = False
        '
        'rb_newsheet
        '
        resources.ApplyResources(Me.rb_newsheet, "rb_newsheet")
        Me.rb_newsheet.Name = "rb_newsheet"
        Me.rb_newsheet.UseVisualStyleBackColor = True
        '
        'rb_Activesheet
        '
        resources.ApplyResources(Me.rb_Activesheet, "rb_Activesheet")
        Me.rb_Activesheet.Checked = True
        Me.rb_Activesheet.Name = "rb_Activesheet"
        Me.rb_Activesheet.TabStop = True
        Me.rb_Activesheet.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll
        '
        resources.ApplyResources(Me.Chk_SelectAll, "Chk_SelectAll")
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Chk_MVF)
        Me.GroupBox6.Controls.Add(Me.Chk_Maximum)
        Me.GroupBox6.Controls.Add(Me.Chk_Minimum)
        Me.GroupBox6.Controls.Add(Me.Chk_Average)
        Me.GroupBox6.Controls.Add(Me.Chk_Sum)
        Me.GroupBox6.Controls.Add(Me.Chk_Count)
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'Chk_MVF
        '
        resources.ApplyResources(Me.Chk_MVF, "Chk_MVF")
        Me.Chk_MVF.Name = "Chk_MVF"
        Me.Chk_MVF.UseVisualStyleBackColor = True
        '
        'Chk_Maximum
        '
        resources.ApplyResources(Me.Chk_Maximum, "Chk_Maximum")
        Me.Chk_Maximum.Name = "Chk_Maximum"
        Me.Chk_Maximum.UseVisualStyleBackColor = True
        '
        'Chk_Minimum
        '
        resources.ApplyResources(Me.Chk_Minimum, "Chk_Minimum")
        Me.Chk_Minimum.Name = "Chk_Minimum"
        Me.Chk_Minimum.UseVisualStyleBackColor = True
        '
        'Chk_Average
        '
        resources.ApplyResources(Me.Chk_Average, "Chk_Average")
        Me.Chk_Average.Name = "Chk_Average"
        Me.Chk_Average.UseVisualStyleBackColor = True
        '
        'Chk_Sum
        '
        resources.ApplyResources(Me.Chk_Sum, "Chk_Sum")
        Me.Chk_Sum.Name = "Chk_Sum"
        Me.Chk_Sum.UseVisualStyleBackColor = True
        '
        'Chk_Count
        '
        resources.ApplyResources(Me.Chk_Count, "Chk_Count")
        Me.Chk_Count.Name = "Chk_Count"
        Me.Chk_Count.UseVisualStyleBackColor = True
        '
        'Grp_TrendCondition
        '
        Me.Grp_TrendCondition.Controls.Add(Me.Chk_Variances)
        Me.Grp_TrendCondition.Controls.Add(Me.Chk_Count_Occurrence)
        Me.Grp_TrendCondition.Controls.Add(Me.txt_Resultcondition)
        Me.Grp_TrendCondition.Controls.Add(Me.txt_TrendCondtion)
        resources.ApplyResources(Me.Grp_TrendCondition, "Grp_TrendCondition")
        Me.Grp_TrendCondition.Name = "Grp_TrendCondition"
        Me.Grp_TrendCondition.TabStop = False
        '
        'Chk_Variances
        '
        resources.ApplyResources(Me.Chk_Variances, "Chk_Variances")
        Me.Chk_Variances.Name = "Chk_Variances"
        Me.Chk_Variances.UseVisualStyleBackColor = True
        '
        'Chk_Count_Occurrence
        '
        resources.ApplyResources(Me.Chk_Count_Occurrence, "Chk_Count_Occurrence")
        Me.Chk_Count_Occurrence.Name = "Chk_Count_Occurrence"
        Me.Chk_Count_Occurrence.UseVisualStyleBackColor = True
        '
        'txt_Resultcondition
        '
        resources.ApplyResources(Me.txt_Resultcondition, "txt_Resultcondition")
        Me.txt_Resultcondition.Name = "txt_Resultcondition"
        '
        'txt_TrendCondtion
        '
        resources.ApplyResources(Me.txt_TrendCondtion, "txt_TrendCondtion")
        Me.txt_TrendCondtion.Name = "txt_TrendCondtion"
        '
        'Grp_Sparklines
        '
        Me.Grp_Sparklines.Controls.Add(Me.rb_winLoss)
        Me.Grp_Sparklines.Controls.Add(Me.rb_Column)
        Me.Grp_Sparklines.Controls.Add(Me.rb_Lines)
        resources.ApplyResources(Me.Grp_Sparklines, "Grp_Sparklines")
        Me.Grp_Sparklines.Name = "Grp_Sparklines"
        Me.Grp_Sparklines.TabStop = False
        '
        'rb_winLoss
        '
        resources.ApplyResources(Me.rb_winLoss, "rb_winLoss")
        Me.rb_winLoss.Name = "rb_winLoss"
        Me.rb_winLoss.TabStop = True
        Me.rb_winLoss.UseVisualStyleBackColor = True
        '
        'rb_Column
        '
        resources.ApplyResources(Me.rb_Column, "rb_Column")
        Me.rb_Column.Name = "rb_Column"
        Me.rb_Column.TabStop = True
        Me.rb_Column.UseVisualStyleBackColor = True
        '
        'rb_Lines
        '
        resources.ApplyResources(Me.rb_Lines, "rb_Lines")
        Me.rb_Lines.Checked = True
        Me.rb_Lines.Name = "rb_Lines"
        Me.rb_Lines.TabStop = True
        Me.rb_Lines.UseVisualStyleBackColor = True
        '
        'Grp_ChartOptions
        '
        Me.Grp_ChartOptions.Controls.Add(Me.Rb_DisplayForm)
        Me.Grp_ChartOptions.Controls.Add(Me.Rb_WorkSheet)
        resources.ApplyResources(Me.Grp_ChartOptions, "Grp_ChartOptions")
        Me.Grp_ChartOptions.Name = "Grp_ChartOptions"
        Me.Grp_ChartOptions.TabStop = False
        '
        'Rb_DisplayForm
        '
        resources.ApplyResources(Me.Rb_DisplayForm, "Rb_DisplayForm")
        Me.Rb_DisplayForm.Name = "Rb_DisplayForm"
        Me.Rb_DisplayForm.UseVisualStyleBackColor = True
        '
        'Rb_WorkSheet
        '
        resources.ApplyResources(Me.Rb_WorkSheet, "Rb_WorkSheet")
        Me.Rb_WorkSheet.Checked = True
        Me.Rb_WorkSheet.Name = "Rb_WorkSheet"
        Me.Rb_WorkSheet.TabStop = True
        Me.Rb_WorkSheet.UseVisualStyleBackColor = True
        '
        'Group
        '
        resources.ApplyResources(Me.Group, "Group")
        Me.Group.BackColor = System.Drawing.SystemColors.Control
        Me.Group.Controls.Add(Me.GrpBoxAnalysisTotalGroup)
        Me.Group.Name = "Group"
        '
        'GrpBoxAnalysisTotalGroup
        '
        Me.GrpBoxAnalysisTotalGroup.BackColor = System.Drawing.SystemColors.Control
        Me.GrpBoxAnalysisTotalGroup.Controls.Add(Me.ChkUnselectAll)
        Me.GrpBoxAnalysisTotalGroup.Controls.Add(Me.ChkSelectAll)
        Me.GrpBoxAnalysisTotalGroup.Controls.Add(Me.Label1)
        Me.GrpBoxAnalysisTotalGroup.Controls.Add(Me.lstGrpSelFlds)
        resources.ApplyResources(Me.GrpBoxAnalysisTotalGroup, "GrpBoxAnalysisTotalGroup")
        Me.GrpBoxAnalysisTotalGroup.Name = "GrpBoxAnalysisTotalGroup"
        Me.GrpBoxAnalysisTotalGroup.TabStop = False
        '
        'ChkUnselectAll
        '
        resources.ApplyResources(Me.ChkUnselectAll, "ChkUnselectAll")
        Me.ChkUnselectAll.Name = "ChkUnselectAll"
        Me.ChkUnselectAll.UseVisualStyleBackColor = True
        '
        'ChkSelectAll
        '
        resources.ApplyResources(Me.ChkSelectAll, "ChkSelectAll")
        Me.ChkSelectAll.Name = "ChkSelectAll"
        Me.ChkSelectAll.UseVisualStyleBackColor = True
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
        'GroupBy
        '
        Me.GroupBy.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBy.Controls.Add(Me.Grp_PriFieldSort)
        Me.GroupBy.Controls.Add(Me.GroupBox4)
        resources.ApplyResources(Me.GroupBy, "GroupBy")
        Me.GroupBy.Name = "GroupBy"
        '
        'Grp_PriFieldSort
        '
        Me.Grp_PriFieldSort.Controls.Add(Me.rb_PriDescending)
        Me.Grp_PriFieldSort.Controls.Add(Me.rb_PriAscending)
        resources.ApplyResources(Me.Grp_PriFieldSort, "Grp_PriFieldSort")
        Me.Grp_PriFieldSort.Name = "Grp_PriFieldSort"
        Me.Grp_PriFieldSort.TabStop = False
        '
        'rb_PriDescending
        '
        resources.ApplyResources(Me.rb_PriDescending, "rb_PriDescending")
        Me.rb_PriDescending.Name = "rb_PriDescending"
        Me.rb_PriDescending.UseVisualStyleBackColor = True
        '
        'rb_PriAscending
        '
        resources.ApplyResources(Me.rb_PriAscending, "rb_PriAscending")
        Me.rb_PriAscending.Checked = True
        Me.rb_PriAscending.Name = "rb_PriAscending"
        Me.rb_PriAscending.TabStop = True
        Me.rb_PriAscending.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Cbo_GrpByFld)
        Me.GroupBox4.Controls.Add(Me.Chk_GrpBy_SelectAll)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.Chlb_GrpBy_Flds)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'Cbo_GrpByFld
        '
        Me.Cbo_GrpByFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_GrpByFld.FormattingEnabled = True
        resources.ApplyResources(Me.Cbo_GrpByFld, "Cbo_GrpByFld")
        Me.Cbo_GrpByFld.Name = "Cbo_GrpByFld"
        '
        'Chk_GrpBy_SelectAll
        '
        resources.ApplyResources(Me.Chk_GrpBy_SelectAll, "Chk_GrpBy_SelectAll")
        Me.Chk_GrpBy_SelectAll.Name = "Chk_GrpBy_SelectAll"
        Me.Chk_GrpBy_SelectAll.UseVisualStyleBackColor = True
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Chlb_GrpBy_Flds
        '
        Me.Chlb_GrpBy_Flds.CheckOnClick = True
        Me.Chlb_GrpBy_Flds.FormattingEnabled = True
        resources.ApplyResources(Me.Chlb_GrpBy_Flds, "Chlb_GrpBy_Flds")
        Me.Chlb_GrpBy_Flds.Name = "Chlb_GrpBy_Flds"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Lst_SelInputFld)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        '
        'Chk_LstSelFldSelAll
        '
        resources.ApplyResources(Me.Chk_LstSelFldSelAll, "Chk_LstSelFldSelAll")
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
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
        Me.ConditionRange.Controls.Add(Me.GrpBoxRangeDummy)
        Me.ConditionRange.Controls.Add(Me.GrpBoxConditionDummy)
        Me.ConditionRange.Name = "ConditionRange"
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
        'Btn_QuickTip
        '
        resources.ApplyResources(Me.Btn_QuickTip, "Btn_QuickTip")
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'FrmTopToLastXRecords
        '
        Me.AcceptButton = Me.buttonOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.buttonCancel
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.tabDataTopLast)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.buttonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmTopToLastXRecords"
        Me.tabDataTopLast.ResumeLayout(False)
        Me.TopLast.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Grp_DisplayOptions.ResumeLayout(False)
        Me.Grp_DisplayOptions.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.Grp_NumFieldSort.ResumeLayout(False)
        Me.Grp_NumFieldSort.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.Grp_SelPos.ResumeLayout(False)
        Me.Grp_SelPos.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.grp_Selworksheet.ResumeLayout(False)
        Me.grp_Selworksheet.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.Grp_TrendCondition.ResumeLayout(False)
        Me.Grp_TrendCondition.PerformLayout()
        Me.Grp_Sparklines.ResumeLayout(False)
        Me.Grp_Sparklines.PerformLayout()
        Me.Grp_ChartOptions.ResumeLayout(False)
        Me.Grp_ChartOptions.PerformLayout()
        Me.Group.ResumeLayout(False)
        Me.GrpBoxAnalysisTotalGroup.ResumeLayout(False)
        Me.GrpBoxAnalysisTotalGroup.PerformLayout()
        Me.GroupBy.ResumeLayout(False)
        Me.Grp_PriFieldSort.ResumeLayout(False)
        Me.Grp_PriFieldSort.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
