Partial Class Frm_DayofWeek_Analysis
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_DayofWeek_Analysis))
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.FieldName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Count = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Sum = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Avg = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Min = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Max = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dgIntervals = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CalendarColumn1 = New SolroTix.CalendarColumn()
        Me.CalendarColumn2 = New SolroTix.CalendarColumn()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GrpBoxAnalysisCount = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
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
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Chk_Statistics = New System.Windows.Forms.CheckBox()
        Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lstSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.ChkSelectAll = New System.Windows.Forms.CheckBox()
        Me.lblSelectedFields = New System.Windows.Forms.Label()
        Me.GrpBoxAnalysisMISSelectDateFieldDummy = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboMISDate = New System.Windows.Forms.ComboBox()
        Me.FieldNames = New System.Windows.Forms.TabPage()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Chk_DayofWeek = New System.Windows.Forms.CheckBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.GrpBoxAnalysisCount.SuspendLayout()
        Me.TabPage2.SuspendLayout()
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
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp_ResultOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FieldName, Me.Count, Me.Sum, Me.Avg, Me.Min, Me.Max})
        Me.DataGridView1.Location = New System.Drawing.Point(20, 64)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.Size = New System.Drawing.Size(537, 188)
        Me.DataGridView1.TabIndex = 0
        '
        'FieldName
        '
        Me.FieldName.HeaderText = "FieldName"
        Me.FieldName.Name = "FieldName"
        Me.FieldName.ReadOnly = True
        '
        'Count
        '
        Me.Count.HeaderText = "Count"
        Me.Count.Name = "Count"
        '
        'Sum
        '
        Me.Sum.HeaderText = "Sum"
        Me.Sum.Name = "Sum"
        Me.Sum.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Avg
        '
        Me.Avg.HeaderText = "Avg"
        Me.Avg.Name = "Avg"
        Me.Avg.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Min
        '
        Me.Min.HeaderText = "Min"
        Me.Min.Name = "Min"
        Me.Min.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Max
        '
        Me.Max.HeaderText = "Max"
        Me.Max.Name = "Max"
        '
        'dgIntervals
        '
        Me.dgIntervals.AllowUserToAddRows = False
        Me.dgIntervals.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgIntervals.BackgroundColor = System.Drawing.Color.White
        Me.dgIntervals.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgIntervals.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.CalendarColumn1, Me.CalendarColumn2})
        Me.dgIntervals.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgIntervals.GridColor = System.Drawing.SystemColors.ActiveCaption
        Me.dgIntervals.Location = New System.Drawing.Point(244, 39)
        Me.dgIntervals.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dgIntervals.Name = "dgIntervals"
        Me.dgIntervals.RowHeadersVisible = False
        Me.dgIntervals.Size = New System.Drawing.Size(132, 26)
        Me.dgIntervals.TabIndex = 24
        Me.dgIntervals.Visible = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn1.FillWeight = 129.9492!
        Me.DataGridViewTextBoxColumn1.Frozen = True
        Me.DataGridViewTextBoxColumn1.HeaderText = "Lower Limit"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 200
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn2.FillWeight = 129.9492!
        Me.DataGridViewTextBoxColumn2.Frozen = True
        Me.DataGridViewTextBoxColumn2.HeaderText = "Upper Limit"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.Width = 200
        '
        'CalendarColumn1
        '
        Me.CalendarColumn1.HeaderText = "Lower Limit"
        Me.CalendarColumn1.Name = "CalendarColumn1"
        Me.CalendarColumn1.Width = 85
        '
        'CalendarColumn2
        '
        Me.CalendarColumn2.HeaderText = "Upper Limit"
        Me.CalendarColumn2.Name = "CalendarColumn2"
        Me.CalendarColumn2.Width = 86
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage1.Controls.Add(Me.GrpBoxAnalysisCount)
        Me.TabPage1.Location = New System.Drawing.Point(4, 30)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(568, 399)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "Group By"
        '
        'GrpBoxAnalysisCount
        '
        Me.GrpBoxAnalysisCount.BackColor = System.Drawing.SystemColors.Control
        Me.GrpBoxAnalysisCount.Controls.Add(Me.Label1)
        Me.GrpBoxAnalysisCount.Controls.Add(Me.lstGrpSelFlds)
        Me.GrpBoxAnalysisCount.Location = New System.Drawing.Point(4, 4)
        Me.GrpBoxAnalysisCount.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxAnalysisCount.Name = "GrpBoxAnalysisCount"
        Me.GrpBoxAnalysisCount.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxAnalysisCount.Size = New System.Drawing.Size(555, 388)
        Me.GrpBoxAnalysisCount.TabIndex = 2
        Me.GrpBoxAnalysisCount.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(31, 33)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 17)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = "Selected Fields:"
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.CheckOnClick = True
        Me.lstGrpSelFlds.FormattingEnabled = True
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(35, 64)
        Me.lstGrpSelFlds.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(484, 259)
        Me.lstGrpSelFlds.TabIndex = 45
        '
        'Chk_LstSelFldSelAll
        '
        Me.Chk_LstSelFldSelAll.AutoSize = True
        Me.Chk_LstSelFldSelAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_LstSelFldSelAll.Location = New System.Drawing.Point(57, 354)
        Me.Chk_LstSelFldSelAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.Size = New System.Drawing.Size(88, 21)
        Me.Chk_LstSelFldSelAll.TabIndex = 44
        Me.Chk_LstSelFldSelAll.Text = "Select &All"
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(53, 32)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 17)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "Selected Fields:"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(57, 63)
        Me.Lst_SelInputFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(453, 276)
        Me.Lst_SelInputFld.TabIndex = 42
        '
        'buttonOK
        '
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(369, 478)
        Me.buttonOK.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(97, 31)
        Me.buttonOK.TabIndex = 34
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'buttonHelp
        '
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(8, 478)
        Me.buttonHelp.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(97, 31)
        Me.buttonHelp.TabIndex = 33
        Me.buttonHelp.Text = "&Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(475, 478)
        Me.buttonCancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(97, 31)
        Me.buttonCancel.TabIndex = 35
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.Lst_SelInputFld)
        Me.TabPage2.Location = New System.Drawing.Point(4, 30)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(568, 399)
        Me.TabPage2.TabIndex = 4
        Me.TabPage2.Text = "Select Fields"
        '
        'ConditionRange
        '
        Me.ConditionRange.AccessibleName = "tabCtrlAnalysisMISConditionRange"
        Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
        Me.ConditionRange.Controls.Add(Me.GrpBoxAnalysisMISConditionRangeDummy)
        Me.ConditionRange.Location = New System.Drawing.Point(4, 30)
        Me.ConditionRange.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ConditionRange.Name = "ConditionRange"
        Me.ConditionRange.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ConditionRange.Size = New System.Drawing.Size(568, 399)
        Me.ConditionRange.TabIndex = 2
        Me.ConditionRange.Text = "Condition"
        '
        'GrpBoxAnalysisMISConditionRangeDummy
        '
        Me.GrpBoxAnalysisMISConditionRangeDummy.Controls.Add(Me.GrpBoxRangeDummy)
        Me.GrpBoxAnalysisMISConditionRangeDummy.Controls.Add(Me.GrpBoxConditionDummy)
        Me.GrpBoxAnalysisMISConditionRangeDummy.Location = New System.Drawing.Point(4, 18)
        Me.GrpBoxAnalysisMISConditionRangeDummy.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxAnalysisMISConditionRangeDummy.Name = "GrpBoxAnalysisMISConditionRangeDummy"
        Me.GrpBoxAnalysisMISConditionRangeDummy.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxAnalysisMISConditionRangeDummy.Size = New System.Drawing.Size(553, 363)
        Me.GrpBoxAnalysisMISConditionRangeDummy.TabIndex = 0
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
        Me.GrpBoxRangeDummy.Location = New System.Drawing.Point(44, 154)
        Me.GrpBoxRangeDummy.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxRangeDummy.Name = "GrpBoxRangeDummy"
        Me.GrpBoxRangeDummy.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxRangeDummy.Size = New System.Drawing.Size(481, 160)
        Me.GrpBoxRangeDummy.TabIndex = 9
        Me.GrpBoxRangeDummy.TabStop = False
        Me.GrpBoxRangeDummy.Text = "Range"
        Me.GrpBoxRangeDummy.Visible = False
        '
        'txtTo
        '
        Me.txtTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTo.Location = New System.Drawing.Point(319, 100)
        Me.txtTo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(103, 22)
        Me.txtTo.TabIndex = 5
        '
        'txtFrom
        '
        Me.txtFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFrom.Location = New System.Drawing.Point(184, 100)
        Me.txtFrom.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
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
        Me.OptRange.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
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
        Me.OptAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.OptAll.Name = "OptAll"
        Me.OptAll.Size = New System.Drawing.Size(44, 21)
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
        Me.GrpBoxConditionDummy.Location = New System.Drawing.Point(44, 41)
        Me.GrpBoxConditionDummy.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxConditionDummy.Size = New System.Drawing.Size(481, 89)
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
        Me.Label10.Location = New System.Drawing.Point(8, 68)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(153, 17)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "(CLICK THIS BUTTON)"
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
        Me.txtCondition.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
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
        Me.CmdFX.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CmdFX.Name = "CmdFX"
        Me.CmdFX.Size = New System.Drawing.Size(47, 37)
        Me.CmdFX.TabIndex = 0
        Me.CmdFX.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.SelectDateAccumulateFields)
        Me.TabControl1.Controls.Add(Me.FieldNames)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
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
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(1, 2)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(576, 433)
        Me.TabControl1.TabIndex = 32
        '
        'SelectDateAccumulateFields
        '
        Me.SelectDateAccumulateFields.AccessibleName = "tabCtrlAnalysisMISSelectDateAccumulateFields"
        Me.SelectDateAccumulateFields.BackColor = System.Drawing.SystemColors.Control
        Me.SelectDateAccumulateFields.Controls.Add(Me.Label7)
        Me.SelectDateAccumulateFields.Controls.Add(Me.Chk_Statistics)
        Me.SelectDateAccumulateFields.Controls.Add(Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy)
        Me.SelectDateAccumulateFields.Location = New System.Drawing.Point(4, 30)
        Me.SelectDateAccumulateFields.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SelectDateAccumulateFields.Name = "SelectDateAccumulateFields"
        Me.SelectDateAccumulateFields.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SelectDateAccumulateFields.Size = New System.Drawing.Size(568, 399)
        Me.SelectDateAccumulateFields.TabIndex = 0
        Me.SelectDateAccumulateFields.Text = "Input"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(85, 9)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(165, 17)
        Me.Label7.TabIndex = 72
        Me.Label7.Text = "^^STEP 3 -  MIS  TAB"
        Me.Label7.Visible = False
        '
        'Chk_Statistics
        '
        Me.Chk_Statistics.AutoSize = True
        Me.Chk_Statistics.Location = New System.Drawing.Point(4, 368)
        Me.Chk_Statistics.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_Statistics.Name = "Chk_Statistics"
        Me.Chk_Statistics.Size = New System.Drawing.Size(86, 21)
        Me.Chk_Statistics.TabIndex = 1
        Me.Chk_Statistics.Text = "Statistics"
        Me.Chk_Statistics.UseVisualStyleBackColor = True
        '
        'GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy
        '
        Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy.Controls.Add(Me.Label6)
        Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy.Controls.Add(Me.lstSelFlds)
        Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy.Controls.Add(Me.ChkSelectAll)
        Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy.Controls.Add(Me.lblSelectedFields)
        Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy.Controls.Add(Me.GrpBoxAnalysisMISSelectDateFieldDummy)
        Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy.Location = New System.Drawing.Point(4, 27)
        Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy.Name = "GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy"
        Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy.Size = New System.Drawing.Size(553, 336)
        Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy.TabIndex = 0
        Me.GrpBoxAnalysisMISSelectDateAccumulateFieldsDummy.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(20, 108)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 17)
        Me.Label6.TabIndex = 43
        Me.Label6.Text = "STEP 2:"
        '
        'lstSelFlds
        '
        Me.lstSelFlds.CheckOnClick = True
        Me.lstSelFlds.FormattingEnabled = True
        Me.lstSelFlds.Location = New System.Drawing.Point(12, 130)
        Me.lstSelFlds.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lstSelFlds.Name = "lstSelFlds"
        Me.lstSelFlds.Size = New System.Drawing.Size(531, 157)
        Me.lstSelFlds.TabIndex = 44
        '
        'ChkSelectAll
        '
        Me.ChkSelectAll.AutoSize = True
        Me.ChkSelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ChkSelectAll.Location = New System.Drawing.Point(12, 308)
        Me.ChkSelectAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ChkSelectAll.Name = "ChkSelectAll"
        Me.ChkSelectAll.Size = New System.Drawing.Size(88, 21)
        Me.ChkSelectAll.TabIndex = 45
        Me.ChkSelectAll.Text = "Select &All"
        Me.ChkSelectAll.UseVisualStyleBackColor = True
        '
        'lblSelectedFields
        '
        Me.lblSelectedFields.AutoSize = True
        Me.lblSelectedFields.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSelectedFields.Location = New System.Drawing.Point(91, 108)
        Me.lblSelectedFields.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSelectedFields.Name = "lblSelectedFields"
        Me.lblSelectedFields.Size = New System.Drawing.Size(108, 17)
        Me.lblSelectedFields.TabIndex = 43
        Me.lblSelectedFields.Text = "&Selected Fields:"
        '
        'GrpBoxAnalysisMISSelectDateFieldDummy
        '
        Me.GrpBoxAnalysisMISSelectDateFieldDummy.Controls.Add(Me.Label5)
        Me.GrpBoxAnalysisMISSelectDateFieldDummy.Controls.Add(Me.cboMISDate)
        Me.GrpBoxAnalysisMISSelectDateFieldDummy.Location = New System.Drawing.Point(12, 17)
        Me.GrpBoxAnalysisMISSelectDateFieldDummy.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxAnalysisMISSelectDateFieldDummy.Name = "GrpBoxAnalysisMISSelectDateFieldDummy"
        Me.GrpBoxAnalysisMISSelectDateFieldDummy.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpBoxAnalysisMISSelectDateFieldDummy.Size = New System.Drawing.Size(532, 75)
        Me.GrpBoxAnalysisMISSelectDateFieldDummy.TabIndex = 0
        Me.GrpBoxAnalysisMISSelectDateFieldDummy.TabStop = False
        Me.GrpBoxAnalysisMISSelectDateFieldDummy.Text = "Select Date Field"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(8, 31)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 17)
        Me.Label5.TabIndex = 42
        Me.Label5.Text = "STEP 1:"
        '
        'cboMISDate
        '
        Me.cboMISDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMISDate.FormattingEnabled = True
        Me.cboMISDate.Location = New System.Drawing.Point(84, 31)
        Me.cboMISDate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cboMISDate.Name = "cboMISDate"
        Me.cboMISDate.Size = New System.Drawing.Size(335, 24)
        Me.cboMISDate.TabIndex = 0
        '
        'FieldNames
        '
        Me.FieldNames.AccessibleName = "tabCtrlAnalysisMISFieldNames"
        Me.FieldNames.BackColor = System.Drawing.SystemColors.Control
        Me.FieldNames.Controls.Add(Me.Label4)
        Me.FieldNames.Controls.Add(Me.Label3)
        Me.FieldNames.Controls.Add(Me.GroupBox2)
        Me.FieldNames.Controls.Add(Me.DataGridView1)
        Me.FieldNames.Location = New System.Drawing.Point(4, 30)
        Me.FieldNames.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.FieldNames.Name = "FieldNames"
        Me.FieldNames.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.FieldNames.Size = New System.Drawing.Size(568, 399)
        Me.FieldNames.TabIndex = 1
        Me.FieldNames.Text = "MIS"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(16, 14)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 17)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "(CUSTOMIZE)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 36)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 17)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "MIS Field :"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dgIntervals)
        Me.GroupBox2.Controls.Add(Me.Chk_DayofWeek)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 286)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Size = New System.Drawing.Size(551, 97)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Periodicity For Analysis :"
        Me.GroupBox2.Visible = False
        '
        'Chk_DayofWeek
        '
        Me.Chk_DayofWeek.AutoSize = True
        Me.Chk_DayofWeek.Checked = True
        Me.Chk_DayofWeek.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_DayofWeek.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_DayofWeek.Location = New System.Drawing.Point(104, 39)
        Me.Chk_DayofWeek.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_DayofWeek.Name = "Chk_DayofWeek"
        Me.Chk_DayofWeek.Size = New System.Drawing.Size(111, 21)
        Me.Chk_DayofWeek.TabIndex = 1
        Me.Chk_DayofWeek.Text = "&Day of Week"
        Me.Chk_DayofWeek.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        Me.Grp_ResultOption.Location = New System.Drawing.Point(7, 436)
        Me.Grp_ResultOption.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_ResultOption.Size = New System.Drawing.Size(565, 38)
        Me.Grp_ResultOption.TabIndex = 58
        Me.Grp_ResultOption.TabStop = False
        '
        'Rb_ExcelSheet
        '
        Me.Rb_ExcelSheet.AutoSize = True
        Me.Rb_ExcelSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExcelSheet.Location = New System.Drawing.Point(253, 11)
        Me.Rb_ExcelSheet.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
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
        Me.Rb_ResultForm.Location = New System.Drawing.Point(51, 11)
        Me.Rb_ResultForm.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.Size = New System.Drawing.Size(105, 21)
        Me.Rb_ResultForm.TabIndex = 0
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.Text = "Result Form"
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(113, 478)
        Me.Btn_QuickTip.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(100, 31)
        Me.Btn_QuickTip.TabIndex = 60
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_DayofWeek_Analysis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(579, 510)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Grp_ResultOption)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_DayofWeek_Analysis"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Day of Week Analysis"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.GrpBoxAnalysisCount.ResumeLayout(False)
        Me.GrpBoxAnalysisCount.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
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
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.ResumeLayout(False)

    End Sub


End Class
