<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMIS_Sampling
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMIS_Sampling))
        Me.ConditionRange = New System.Windows.Forms.TabPage()
        Me.GrpBoxAnalysisMISConditionRangeDummy = New System.Windows.Forms.GroupBox()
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
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.SelectDateAccumulateFields = New System.Windows.Forms.TabPage()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy = New System.Windows.Forms.GroupBox()
        Me.lstSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ChkSelectAll = New System.Windows.Forms.CheckBox()
        Me.lblSelectedFields = New System.Windows.Forms.Label()
        Me.GrpBoxAnalysisMISSelectDateFieldDummy = New System.Windows.Forms.GroupBox()
        Me.cboMISDate = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.FieldNames = New System.Windows.Forms.TabPage()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Chk_WeekOfYear = New System.Windows.Forms.RadioButton()
        Me.dgIntervals = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Chk_DayOfMonth = New System.Windows.Forms.RadioButton()
        Me.Lbl_WeekEndingFrom = New System.Windows.Forms.Label()
        Me.Chk_Year = New System.Windows.Forms.RadioButton()
        Me.Lbl_WeekStartingFrom = New System.Windows.Forms.Label()
        Me.Chk_Quarter = New System.Windows.Forms.RadioButton()
        Me.txtWeekEndingDate = New System.Windows.Forms.DateTimePicker()
        Me.Chk_Month = New System.Windows.Forms.RadioButton()
        Me.txtWeekStartingDate = New System.Windows.Forms.DateTimePicker()
        Me.Chk_DayofWeek = New System.Windows.Forms.RadioButton()
        Me.Chk_Day = New System.Windows.Forms.RadioButton()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.FieldName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Count = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Sum = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Avg = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Min = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Max = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GrpBoxAnalysisCount = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Rb_Ascending = New System.Windows.Forms.RadioButton()
        Me.Cbo_SelectFld = New System.Windows.Forms.ComboBox()
        Me.Rb_Descending = New System.Windows.Forms.RadioButton()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxAnalysisMISConditionRangeDummy.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.SelectDateAccumulateFields.SuspendLayout()
        Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy.SuspendLayout()
        Me.GrpBoxAnalysisMISSelectDateFieldDummy.SuspendLayout()
        Me.FieldNames.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.GrpBoxAnalysisCount.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'ConditionRange
        '
        resources.ApplyResources(Me.ConditionRange, "ConditionRange")
        Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
        Me.ConditionRange.Controls.Add(Me.GrpBoxAnalysisMISConditionRangeDummy)
        Me.ConditionRange.Name = "ConditionRange"
        '
        'GrpBoxAnalysisMISConditionRangeDummy
        '
        Me.GrpBoxAnalysisMISConditionRangeDummy.Controls.Add(Me.GrpBoxRangeDummy)
        Me.GrpBoxAnalysisMISConditionRangeDummy.Controls.Add(Me.GrpBoxConditionDummy)
        resources.ApplyResources(Me.GrpBoxAnalysisMISConditionRangeDummy, "GrpBoxAnalysisMISConditionRangeDummy")
        Me.GrpBoxAnalysisMISConditionRangeDummy.Name = "GrpBoxAnalysisMISConditionRangeDummy"
        Me.GrpBoxAnalysisMISConditionRangeDummy.TabStop = False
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
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.SelectDateAccumulateFields)
        Me.TabControl1.Controls.Add(Me.FieldNames)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.ConditionRange)
        Me.TabControl1.DisplayStyle = CType(5, Global.System.Windows.Forms.TabStyle)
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
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'SelectDateAccumulateFields
        '
        resources.ApplyResources(Me.SelectDateAccumulateFields, "SelectDateAccumulateFields")
        Me.SelectDateAccumulateFields.BackColor = System.Drawing.SystemColors.Control
        Me.SelectDateAccumulateFields.Controls.Add(Me.Label14)
        Me.SelectDateAccumulateFields.Controls.Add(Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy)
        Me.SelectDateAccumulateFields.Name = "SelectDateAccumulateFields"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.Name = "Label14"
        '
        'GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy
        '
        Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy.Controls.Add(Me.lstSelFlds)
        Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy.Controls.Add(Me.Label12)
        Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy.Controls.Add(Me.ChkSelectAll)
        Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy.Controls.Add(Me.lblSelectedFields)
        Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy.Controls.Add(Me.GrpBoxAnalysisMISSelectDateFieldDummy)
        resources.ApplyResources(Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy, "GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy")
        Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy.Name = "GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy"
        Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy.TabStop = False
        '
        'lstSelFlds
        '
        Me.lstSelFlds.CheckOnClick = True
        Me.lstSelFlds.FormattingEnabled = True
        resources.ApplyResources(Me.lstSelFlds, "lstSelFlds")
        Me.lstSelFlds.Name = "lstSelFlds"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.Name = "Label12"
        '
        'ChkSelectAll
        '
        resources.ApplyResources(Me.ChkSelectAll, "ChkSelectAll")
        Me.ChkSelectAll.Name = "ChkSelectAll"
        Me.ChkSelectAll.UseVisualStyleBackColor = True
        '
        'lblSelectedFields
        '
        resources.ApplyResources(Me.lblSelectedFields, "lblSelectedFields")
        Me.lblSelectedFields.Name = "lblSelectedFields"
        '
        'GrpBoxAnalysisMISSelectDateFieldDummy
        '
        Me.GrpBoxAnalysisMISSelectDateFieldDummy.Controls.Add(Me.cboMISDate)
        Me.GrpBoxAnalysisMISSelectDateFieldDummy.Controls.Add(Me.Label11)
        resources.ApplyResources(Me.GrpBoxAnalysisMISSelectDateFieldDummy, "GrpBoxAnalysisMISSelectDateFieldDummy")
        Me.GrpBoxAnalysisMISSelectDateFieldDummy.Name = "GrpBoxAnalysisMISSelectDateFieldDummy"
        Me.GrpBoxAnalysisMISSelectDateFieldDummy.TabStop = False
        '
        'cboMISDate
        '
        Me.cboMISDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMISDate.FormattingEnabled = True
        resources.ApplyResources(Me.cboMISDate, "cboMISDate")
        Me.cboMISDate.Name = "cboMISDate"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Name = "Label11"
        '
        'FieldNames
        '
        resources.ApplyResources(Me.FieldNames, "FieldNames")
        Me.FieldNames.BackColor = System.Drawing.SystemColors.Control
        Me.FieldNames.Controls.Add(Me.Label16)
        Me.FieldNames.Controls.Add(Me.GroupBox2)
        Me.FieldNames.Controls.Add(Me.Label15)
        Me.FieldNames.Controls.Add(Me.DataGridView1)
        Me.FieldNames.Name = "FieldNames"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.ForeColor = System.Drawing.Color.Blue
        Me.Label16.Name = "Label16"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Chk_WeekOfYear)
        Me.GroupBox2.Controls.Add(Me.dgIntervals)
        Me.GroupBox2.Controls.Add(Me.Chk_DayOfMonth)
        Me.GroupBox2.Controls.Add(Me.Lbl_WeekEndingFrom)
        Me.GroupBox2.Controls.Add(Me.Chk_Year)
        Me.GroupBox2.Controls.Add(Me.Lbl_WeekStartingFrom)
        Me.GroupBox2.Controls.Add(Me.Chk_Quarter)
        Me.GroupBox2.Controls.Add(Me.txtWeekEndingDate)
        Me.GroupBox2.Controls.Add(Me.Chk_Month)
        Me.GroupBox2.Controls.Add(Me.txtWeekStartingDate)
        Me.GroupBox2.Controls.Add(Me.Chk_DayofWeek)
        Me.GroupBox2.Controls.Add(Me.Chk_Day)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Chk_WeekOfYear
        '
        resources.ApplyResources(Me.Chk_WeekOfYear, "Chk_WeekOfYear")
        Me.Chk_WeekOfYear.Name = "Chk_WeekOfYear"
        Me.Chk_WeekOfYear.TabStop = True
        Me.Chk_WeekOfYear.UseVisualStyleBackColor = True
        '
        'dgIntervals
        '
        Me.dgIntervals.AllowUserToAddRows = False
        Me.dgIntervals.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgIntervals.BackgroundColor = System.Drawing.Color.White
        Me.dgIntervals.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgIntervals.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2})
        Me.dgIntervals.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgIntervals.GridColor = System.Drawing.SystemColors.ActiveCaption
        resources.ApplyResources(Me.dgIntervals, "dgIntervals")
        Me.dgIntervals.Name = "dgIntervals"
        Me.dgIntervals.RowHeadersVisible = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn1.FillWeight = 129.9492!
        Me.DataGridViewTextBoxColumn1.Frozen = True
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn2.FillWeight = 129.9492!
        Me.DataGridViewTextBoxColumn2.Frozen = True
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Chk_DayOfMonth
        '
        resources.ApplyResources(Me.Chk_DayOfMonth, "Chk_DayOfMonth")
        Me.Chk_DayOfMonth.Name = "Chk_DayOfMonth"
        Me.Chk_DayOfMonth.TabStop = True
        Me.Chk_DayOfMonth.UseVisualStyleBackColor = True
        '
        'Lbl_WeekEndingFrom
        '
        resources.ApplyResources(Me.Lbl_WeekEndingFrom, "Lbl_WeekEndingFrom")
        Me.Lbl_WeekEndingFrom.Name = "Lbl_WeekEndingFrom"
        '
        'Chk_Year
        '
        resources.ApplyResources(Me.Chk_Year, "Chk_Year")
        Me.Chk_Year.Name = "Chk_Year"
        Me.Chk_Year.TabStop = True
        Me.Chk_Year.UseVisualStyleBackColor = True
        '
        'Lbl_WeekStartingFrom
        '
        resources.ApplyResources(Me.Lbl_WeekStartingFrom, "Lbl_WeekStartingFrom")
        Me.Lbl_WeekStartingFrom.Name = "Lbl_WeekStartingFrom"
        '
        'Chk_Quarter
        '
        resources.ApplyResources(Me.Chk_Quarter, "Chk_Quarter")
        Me.Chk_Quarter.Name = "Chk_Quarter"
        Me.Chk_Quarter.TabStop = True
        Me.Chk_Quarter.UseVisualStyleBackColor = True
        '
        'txtWeekEndingDate
        '
        Me.txtWeekEndingDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.txtWeekEndingDate, "txtWeekEndingDate")
        Me.txtWeekEndingDate.Name = "txtWeekEndingDate"
        '
        'Chk_Month
        '
        resources.ApplyResources(Me.Chk_Month, "Chk_Month")
        Me.Chk_Month.Checked = True
        Me.Chk_Month.Name = "Chk_Month"
        Me.Chk_Month.TabStop = True
        Me.Chk_Month.UseVisualStyleBackColor = True
        '
        'txtWeekStartingDate
        '
        Me.txtWeekStartingDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.txtWeekStartingDate, "txtWeekStartingDate")
        Me.txtWeekStartingDate.Name = "txtWeekStartingDate"
        Me.txtWeekStartingDate.Value = New Date(2011, 5, 23, 12, 57, 56, 0)
        '
        'Chk_DayofWeek
        '
        resources.ApplyResources(Me.Chk_DayofWeek, "Chk_DayofWeek")
        Me.Chk_DayofWeek.Name = "Chk_DayofWeek"
        Me.Chk_DayofWeek.TabStop = True
        Me.Chk_DayofWeek.UseVisualStyleBackColor = True
        '
        'Chk_Day
        '
        resources.ApplyResources(Me.Chk_Day, "Chk_Day")
        Me.Chk_Day.Name = "Chk_Day"
        Me.Chk_Day.TabStop = True
        Me.Chk_Day.UseVisualStyleBackColor = True
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.ForeColor = System.Drawing.Color.Blue
        Me.Label15.Name = "Label15"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FieldName, Me.Count, Me.Sum, Me.Avg, Me.Min, Me.Max})
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        '
        'FieldName
        '
        resources.ApplyResources(Me.FieldName, "FieldName")
        Me.FieldName.Name = "FieldName"
        Me.FieldName.ReadOnly = True
        '
        'Count
        '
        resources.ApplyResources(Me.Count, "Count")
        Me.Count.Name = "Count"
        '
        'Sum
        '
        resources.ApplyResources(Me.Sum, "Sum")
        Me.Sum.Name = "Sum"
        Me.Sum.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Avg
        '
        resources.ApplyResources(Me.Avg, "Avg")
        Me.Avg.Name = "Avg"
        Me.Avg.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Min
        '
        resources.ApplyResources(Me.Min, "Min")
        Me.Min.Name = "Min"
        Me.Min.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Max
        '
        resources.ApplyResources(Me.Max, "Max")
        Me.Max.Name = "Max"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage1.Controls.Add(Me.GrpBoxAnalysisCount)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        '
        'GrpBoxAnalysisCount
        '
        Me.GrpBoxAnalysisCount.BackColor = System.Drawing.SystemColors.Control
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
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Rb_Ascending)
        Me.GroupBox4.Controls.Add(Me.Cbo_SelectFld)
        Me.GroupBox4.Controls.Add(Me.Rb_Descending)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'Rb_Ascending
        '
        resources.ApplyResources(Me.Rb_Ascending, "Rb_Ascending")
        Me.Rb_Ascending.Checked = True
        Me.Rb_Ascending.Name = "Rb_Ascending"
        Me.Rb_Ascending.TabStop = True
        Me.Rb_Ascending.UseVisualStyleBackColor = True
        '
        'Cbo_SelectFld
        '
        Me.Cbo_SelectFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SelectFld.FormattingEnabled = True
        Me.Cbo_SelectFld.Items.AddRange(New Object() {resources.GetString("Cbo_SelectFld.Items"), resources.GetString("Cbo_SelectFld.Items1")})
        resources.ApplyResources(Me.Cbo_SelectFld, "Cbo_SelectFld")
        Me.Cbo_SelectFld.Name = "Cbo_SelectFld"
        '
        'Rb_Descending
        '
        resources.ApplyResources(Me.Rb_Descending, "Rb_Descending")
        Me.Rb_Descending.Name = "Rb_Descending"
        Me.Rb_Descending.TabStop = True
        Me.Rb_Descending.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        resources.ApplyResources(Me.Btn_QuickTip, "Btn_QuickTip")
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'FrmMIS_Sampling
        '
        Me.AcceptButton = Me.buttonOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.buttonCancel
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.buttonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmMIS_Sampling"
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxAnalysisMISConditionRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.SelectDateAccumulateFields.ResumeLayout(False)
        Me.SelectDateAccumulateFields.PerformLayout()
        Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy.ResumeLayout(False)
        Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy.PerformLayout()
        Me.GrpBoxAnalysisMISSelectDateFieldDummy.ResumeLayout(False)
        Me.GrpBoxAnalysisMISSelectDateFieldDummy.PerformLayout()
        Me.FieldNames.ResumeLayout(False)
        Me.FieldNames.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.GrpBoxAnalysisCount.ResumeLayout(False)
        Me.GrpBoxAnalysisCount.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ConditionRange As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxAnalysisMISConditionRangeDummy As System.Windows.Forms.GroupBox
    Friend WithEvents GrpBoxRangeDummy As System.Windows.Forms.GroupBox
    Friend WithEvents txtTo As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents OptRange As System.Windows.Forms.RadioButton
    Friend WithEvents OptAll As System.Windows.Forms.RadioButton
    Friend WithEvents GrpBoxConditionDummy As System.Windows.Forms.GroupBox
    Friend WithEvents lblEnterQuery As System.Windows.Forms.Label
    Friend WithEvents txtCondition As System.Windows.Forms.TextBox
    Friend WithEvents CmdFX As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.CustomTabControl
    Friend WithEvents SelectDateAccumulateFields As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy As System.Windows.Forms.GroupBox
    Friend WithEvents GrpBoxAnalysisMISSelectDateFieldDummy As System.Windows.Forms.GroupBox
    Friend WithEvents cboMISDate As System.Windows.Forms.ComboBox
    Friend WithEvents FieldNames As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxAnalysisCount As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstGrpSelFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents lstSelFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents ChkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents lblSelectedFields As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Chk_LstSelFldSelAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Lst_SelInputFld As System.Windows.Forms.CheckedListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Lbl_WeekEndingFrom As System.Windows.Forms.Label
    Friend WithEvents Lbl_WeekStartingFrom As System.Windows.Forms.Label
    Friend WithEvents txtWeekEndingDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtWeekStartingDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dgIntervals As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CalendarColumn1 As SolroTix.CalendarColumn
    Friend WithEvents CalendarColumn2 As SolroTix.CalendarColumn
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents FieldName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Count As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Sum As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Avg As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Min As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Max As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Ascending As System.Windows.Forms.RadioButton
    Friend WithEvents Cbo_SelectFld As System.Windows.Forms.ComboBox
    Friend WithEvents Rb_Descending As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_DayOfMonth As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_Year As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_Quarter As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_Month As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_DayofWeek As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_Day As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_WeekOfYear As System.Windows.Forms.RadioButton
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
