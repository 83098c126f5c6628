Partial Class FrmAnalysisOutLiers
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAnalysisOutLiers))
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.Rb_NonOutliers = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Rb_Outliers = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Chk_NonOutliers = New System.Windows.Forms.CheckBox()
        Me.Chk_Outliers = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Chk_3DReports = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.Grp_NumFieldSort = New System.Windows.Forms.GroupBox()
        Me.rb_TrColAsc = New System.Windows.Forms.RadioButton()
        Me.rb_TrColDesc = New System.Windows.Forms.RadioButton()
        Me.Grp_PriFieldSort = New System.Windows.Forms.GroupBox()
        Me.rb_PriDescending = New System.Windows.Forms.RadioButton()
        Me.rb_PriAscending = New System.Windows.Forms.RadioButton()
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox()
        Me.Rb_Summary = New System.Windows.Forms.RadioButton()
        Me.Rb_Details = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RadioSTD = New System.Windows.Forms.RadioButton()
        Me.cboAnalysisOutliers = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CBoGroupBy = New System.Windows.Forms.ComboBox()
        Me.RadioTImes = New System.Windows.Forms.RadioButton()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Grp_SelPos = New System.Windows.Forms.GroupBox()
        Me.rb_BelowData = New System.Windows.Forms.RadioButton()
        Me.rb_RightofData = New System.Windows.Forms.RadioButton()
        Me.grp_Selworksheet = New System.Windows.Forms.GroupBox()
        Me.rb_newsheet = New System.Windows.Forms.RadioButton()
        Me.rb_Activesheet = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.rb_SparkLine = New System.Windows.Forms.RadioButton()
        Me.rb_Chart = New System.Windows.Forms.RadioButton()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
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
        Me.txt_TrConditionVal = New System.Windows.Forms.TextBox()
        Me.Grp_Sparklines = New System.Windows.Forms.GroupBox()
        Me.rb_winLoss = New System.Windows.Forms.RadioButton()
        Me.rb_Column = New System.Windows.Forms.RadioButton()
        Me.rb_Lines = New System.Windows.Forms.RadioButton()
        Me.Grp_ChartOptions = New System.Windows.Forms.GroupBox()
        Me.Rb_DisplayForm = New System.Windows.Forms.RadioButton()
        Me.Rb_WorkSheet = New System.Windows.Forms.RadioButton()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.ConditionRange = New System.Windows.Forms.TabPage()
        Me.GrpBoxAnalysisClassifyConditionRngedummy = New System.Windows.Forms.GroupBox()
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.TableLayoutPanel_Main = New System.Windows.Forms.TableLayoutPanel()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.TabControl1.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Grp_NumFieldSort.SuspendLayout()
        Me.Grp_PriFieldSort.SuspendLayout()
        Me.Grp_ResultOption.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.Grp_SelPos.SuspendLayout()
        Me.grp_Selworksheet.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Grp_TrendCondition.SuspendLayout()
        Me.Grp_Sparklines.SuspendLayout()
        Me.Grp_ChartOptions.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxAnalysisClassifyConditionRngedummy.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel_Main.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Input)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.ConditionRange)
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
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'Input
        '
        resources.ApplyResources(Me.Input, "Input")
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.Rb_NonOutliers)
        Me.Input.Controls.Add(Me.Label7)
        Me.Input.Controls.Add(Me.Rb_Outliers)
        Me.Input.Controls.Add(Me.GroupBox2)
        Me.Input.Controls.Add(Me.Label5)
        Me.Input.Controls.Add(Me.Chk_3DReports)
        Me.Input.Controls.Add(Me.Label9)
        Me.Input.Controls.Add(Me.Label8)
        Me.Input.Controls.Add(Me.Label6)
        Me.Input.Controls.Add(Me.GroupBox1)
        Me.Input.Controls.Add(Me.Grp_NumFieldSort)
        Me.Input.Controls.Add(Me.Grp_PriFieldSort)
        Me.Input.Controls.Add(Me.Grp_ResultOption)
        Me.Input.Controls.Add(Me.Label3)
        Me.Input.Controls.Add(Me.RadioSTD)
        Me.Input.Controls.Add(Me.cboAnalysisOutliers)
        Me.Input.Controls.Add(Me.Label2)
        Me.Input.Controls.Add(Me.Label1)
        Me.Input.Controls.Add(Me.CBoGroupBy)
        Me.Input.Controls.Add(Me.RadioTImes)
        Me.Input.Controls.Add(Me.NumericUpDown1)
        Me.Input.Name = "Input"
        '
        'Rb_NonOutliers
        '
        resources.ApplyResources(Me.Rb_NonOutliers, "Rb_NonOutliers")
        Me.Rb_NonOutliers.Name = "Rb_NonOutliers"
        Me.Rb_NonOutliers.UseVisualStyleBackColor = True
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Rb_Outliers
        '
        resources.ApplyResources(Me.Rb_Outliers, "Rb_Outliers")
        Me.Rb_Outliers.Checked = True
        Me.Rb_Outliers.Name = "Rb_Outliers"
        Me.Rb_Outliers.TabStop = True
        Me.Rb_Outliers.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Chk_NonOutliers)
        Me.GroupBox2.Controls.Add(Me.Chk_Outliers)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Chk_NonOutliers
        '
        resources.ApplyResources(Me.Chk_NonOutliers, "Chk_NonOutliers")
        Me.Chk_NonOutliers.Name = "Chk_NonOutliers"
        Me.Chk_NonOutliers.UseVisualStyleBackColor = True
        '
        'Chk_Outliers
        '
        resources.ApplyResources(Me.Chk_Outliers, "Chk_Outliers")
        Me.Chk_Outliers.Checked = True
        Me.Chk_Outliers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Outliers.Name = "Chk_Outliers"
        Me.Chk_Outliers.UseVisualStyleBackColor = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Name = "Label5"
        '
        'Chk_3DReports
        '
        resources.ApplyResources(Me.Chk_3DReports, "Chk_3DReports")
        Me.Chk_3DReports.Name = "Chk_3DReports"
        Me.Chk_3DReports.UseVisualStyleBackColor = True
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.Name = "Label9"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Name = "Label8"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Name = "Label6"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rb_ExcelSheet)
        Me.GroupBox1.Controls.Add(Me.Rb_ResultForm)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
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
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Controls.Add(Me.Rb_Summary)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_Details)
        resources.ApplyResources(Me.Grp_ResultOption, "Grp_ResultOption")
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.TabStop = False
        '
        'Rb_Summary
        '
        resources.ApplyResources(Me.Rb_Summary, "Rb_Summary")
        Me.Rb_Summary.Name = "Rb_Summary"
        Me.Rb_Summary.UseVisualStyleBackColor = True
        '
        'Rb_Details
        '
        resources.ApplyResources(Me.Rb_Details, "Rb_Details")
        Me.Rb_Details.Checked = True
        Me.Rb_Details.Name = "Rb_Details"
        Me.Rb_Details.TabStop = True
        Me.Rb_Details.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'RadioSTD
        '
        resources.ApplyResources(Me.RadioSTD, "RadioSTD")
        Me.RadioSTD.Name = "RadioSTD"
        Me.RadioSTD.UseVisualStyleBackColor = True
        '
        'cboAnalysisOutliers
        '
        Me.cboAnalysisOutliers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAnalysisOutliers.FormattingEnabled = True
        resources.ApplyResources(Me.cboAnalysisOutliers, "cboAnalysisOutliers")
        Me.cboAnalysisOutliers.Name = "cboAnalysisOutliers"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'CBoGroupBy
        '
        Me.CBoGroupBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBoGroupBy.FormattingEnabled = True
        resources.ApplyResources(Me.CBoGroupBy, "CBoGroupBy")
        Me.CBoGroupBy.Name = "CBoGroupBy"
        '
        'RadioTImes
        '
        resources.ApplyResources(Me.RadioTImes, "RadioTImes")
        Me.RadioTImes.Checked = True
        Me.RadioTImes.Name = "RadioTImes"
        Me.RadioTImes.TabStop = True
        Me.RadioTImes.UseVisualStyleBackColor = True
        '
        'NumericUpDown1
        '
        resources.ApplyResources(Me.NumericUpDown1, "NumericUpDown1")
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Grp_SelPos)
        Me.TabPage2.Controls.Add(Me.grp_Selworksheet)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Controls.Add(Me.Chk_SelectAll)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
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
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rb_SparkLine)
        Me.GroupBox3.Controls.Add(Me.rb_Chart)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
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
        'Chk_SelectAll
        '
        resources.ApplyResources(Me.Chk_SelectAll, "Chk_SelectAll")
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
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
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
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
        Me.Grp_TrendCondition.Controls.Add(Me.txt_TrConditionVal)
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
        'txt_TrConditionVal
        '
        resources.ApplyResources(Me.txt_TrConditionVal, "txt_TrConditionVal")
        Me.txt_TrConditionVal.Name = "txt_TrConditionVal"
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
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.TabPage1.Controls.Add(Me.Label4)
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
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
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
        Me.ConditionRange.Controls.Add(Me.GrpBoxAnalysisClassifyConditionRngedummy)
        Me.ConditionRange.Name = "ConditionRange"
        '
        'GrpBoxAnalysisClassifyConditionRngedummy
        '
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Controls.Add(Me.GrpBoxRangeDummy)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Controls.Add(Me.GrpBoxConditionDummy)
        resources.ApplyResources(Me.GrpBoxAnalysisClassifyConditionRngedummy, "GrpBoxAnalysisClassifyConditionRngedummy")
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Name = "GrpBoxAnalysisClassifyConditionRngedummy"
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
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdHelp, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdCancel, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdOK, 2, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Btn_QuickTip
        '
        resources.ApplyResources(Me.Btn_QuickTip, "Btn_QuickTip")
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        resources.ApplyResources(Me.cmdHelp, "cmdHelp")
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.cmdCancel, "cmdCancel")
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        resources.ApplyResources(Me.cmdOK, "cmdOK")
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel_Main
        '
        resources.ApplyResources(Me.TableLayoutPanel_Main, "TableLayoutPanel_Main")
        Me.TableLayoutPanel_Main.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.TableLayoutPanel_Main.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel_Main.Name = "TableLayoutPanel_Main"
        '
        'FrmAnalysisOutLiers
        '
        Me.AcceptButton = Me.cmdOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.Controls.Add(Me.TableLayoutPanel_Main)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAnalysisOutLiers"
        Me.TabControl1.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.Input.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Grp_NumFieldSort.ResumeLayout(False)
        Me.Grp_NumFieldSort.PerformLayout()
        Me.Grp_PriFieldSort.ResumeLayout(False)
        Me.Grp_PriFieldSort.PerformLayout()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.Grp_SelPos.ResumeLayout(False)
        Me.Grp_SelPos.PerformLayout()
        Me.grp_Selworksheet.ResumeLayout(False)
        Me.grp_Selworksheet.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Grp_TrendCondition.ResumeLayout(False)
        Me.Grp_TrendCondition.PerformLayout()
        Me.Grp_Sparklines.ResumeLayout(False)
        Me.Grp_Sparklines.PerformLayout()
        Me.Grp_ChartOptions.ResumeLayout(False)
        Me.Grp_ChartOptions.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel_Main.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
