Partial Class Frm_AnalysisStatistics_Validate
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_AnalysisStatistics_Validate))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Clb_Fields = New System.Windows.Forms.CheckedListBox()
        Me.lb_Fields = New System.Windows.Forms.Label()
        Me.TabStatistics = New System.Windows.Forms.CustomTabControl()
        Me.NumericField = New System.Windows.Forms.TabPage()
        Me.btn_SetNumeric = New System.Windows.Forms.Button()
        Me.cb_NSelectAll = New System.Windows.Forms.CheckBox()
        Me.cb_NAveragePositive = New System.Windows.Forms.CheckBox()
        Me.cb_NNumberNegetive = New System.Windows.Forms.CheckBox()
        Me.cb_NSumNegetive = New System.Windows.Forms.CheckBox()
        Me.cb_NAverageNegetive = New System.Windows.Forms.CheckBox()
        Me.cb_NNetvalue = New System.Windows.Forms.CheckBox()
        Me.cb_NAbsolute = New System.Windows.Forms.CheckBox()
        Me.cb_NMaxValue = New System.Windows.Forms.CheckBox()
        Me.cb_NMinValue = New System.Windows.Forms.CheckBox()
        Me.cb_NNumberPositive = New System.Windows.Forms.CheckBox()
        Me.cb_NNumberZeroValue = New System.Windows.Forms.CheckBox()
        Me.cb_NRange = New System.Windows.Forms.CheckBox()
        Me.cb_NVariance = New System.Windows.Forms.CheckBox()
        Me.cb_NNullValues = New System.Windows.Forms.CheckBox()
        Me.cb_NSum = New System.Windows.Forms.CheckBox()
        Me.cb_NTotalRows = New System.Windows.Forms.CheckBox()
        Me.DateField = New System.Windows.Forms.TabPage()
        Me.btn_SetDate = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cb_DPJan = New System.Windows.Forms.CheckBox()
        Me.cb_DPJune = New System.Windows.Forms.CheckBox()
        Me.cb_DPMay = New System.Windows.Forms.CheckBox()
        Me.cb_DMonths = New System.Windows.Forms.CheckBox()
        Me.cb_DPApr = New System.Windows.Forms.CheckBox()
        Me.cb_DPFeb = New System.Windows.Forms.CheckBox()
        Me.cb_DPDec = New System.Windows.Forms.CheckBox()
        Me.cb_DPMar = New System.Windows.Forms.CheckBox()
        Me.cb_DPNov = New System.Windows.Forms.CheckBox()
        Me.cb_DPAug = New System.Windows.Forms.CheckBox()
        Me.cb_DPOct = New System.Windows.Forms.CheckBox()
        Me.cb_DPJuly = New System.Windows.Forms.CheckBox()
        Me.cb_DPSep = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cb_DWednesday = New System.Windows.Forms.CheckBox()
        Me.cb_DTuesday = New System.Windows.Forms.CheckBox()
        Me.cb_DDays = New System.Windows.Forms.CheckBox()
        Me.cb_DFriday = New System.Windows.Forms.CheckBox()
        Me.cb_DThursday = New System.Windows.Forms.CheckBox()
        Me.cb_dSaturday = New System.Windows.Forms.CheckBox()
        Me.cb_DMonday = New System.Windows.Forms.CheckBox()
        Me.cb_DSunday = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cb_DNullValues = New System.Windows.Forms.CheckBox()
        Me.cb_DEarliestDate = New System.Windows.Forms.CheckBox()
        Me.cb_DLatestDate = New System.Windows.Forms.CheckBox()
        Me.cb_DNoRecords = New System.Windows.Forms.CheckBox()
        Me.cb_DSelectAll = New System.Windows.Forms.CheckBox()
        Me.CharacterField = New System.Windows.Forms.TabPage()
        Me.btn_SetCharacter = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.cb_CStartA = New System.Windows.Forms.CheckBox()
        Me.cb_CStartingWith = New System.Windows.Forms.CheckBox()
        Me.cb_CStartZ = New System.Windows.Forms.CheckBox()
        Me.cb_CStartY = New System.Windows.Forms.CheckBox()
        Me.cb_CStartB = New System.Windows.Forms.CheckBox()
        Me.cb_CStartC = New System.Windows.Forms.CheckBox()
        Me.cb_CStartW = New System.Windows.Forms.CheckBox()
        Me.cb_CStartU = New System.Windows.Forms.CheckBox()
        Me.cb_CStartX = New System.Windows.Forms.CheckBox()
        Me.cb_CStartT = New System.Windows.Forms.CheckBox()
        Me.cb_CStartV = New System.Windows.Forms.CheckBox()
        Me.cb_CStartD = New System.Windows.Forms.CheckBox()
        Me.cb_CStartE = New System.Windows.Forms.CheckBox()
        Me.cb_CStartF = New System.Windows.Forms.CheckBox()
        Me.cb_CStartG = New System.Windows.Forms.CheckBox()
        Me.cb_CStartH = New System.Windows.Forms.CheckBox()
        Me.cb_CStartS = New System.Windows.Forms.CheckBox()
        Me.cb_CStartR = New System.Windows.Forms.CheckBox()
        Me.cb_CStartQ = New System.Windows.Forms.CheckBox()
        Me.cb_CStartL = New System.Windows.Forms.CheckBox()
        Me.cb_CStartI = New System.Windows.Forms.CheckBox()
        Me.cb_CStartJ = New System.Windows.Forms.CheckBox()
        Me.cb_CStartP = New System.Windows.Forms.CheckBox()
        Me.cb_CStartO = New System.Windows.Forms.CheckBox()
        Me.cb_CStartM = New System.Windows.Forms.CheckBox()
        Me.cb_CStartK = New System.Windows.Forms.CheckBox()
        Me.cb_CStartN = New System.Windows.Forms.CheckBox()
        Me.cb_CSelectAll = New System.Windows.Forms.CheckBox()
        Me.cb_CNullValues = New System.Windows.Forms.CheckBox()
        Me.cb_CStatingValue = New System.Windows.Forms.CheckBox()
        Me.cb_CNoOfRows = New System.Windows.Forms.CheckBox()
        Me.cb_CEndingValue = New System.Windows.Forms.CheckBox()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.btn_Ok = New System.Windows.Forms.Button()
        Me.Btn_LoadDefaultSettings = New System.Windows.Forms.Button()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabStatistics.SuspendLayout()
        Me.NumericField.SuspendLayout()
        Me.DateField.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.CharacterField.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 237.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Clb_Fields, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lb_Fields, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TabStatistics, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Btn_Help, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Chk_SelectAll, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.46875!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 94.53125!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 52.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1001, 724)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(241, 9)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(756, 16)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Select Field Options for statistics"
        '
        'Clb_Fields
        '
        Me.Clb_Fields.CheckOnClick = True
        Me.Clb_Fields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Clb_Fields.FormattingEnabled = True
        Me.Clb_Fields.Location = New System.Drawing.Point(4, 38)
        Me.Clb_Fields.Margin = New System.Windows.Forms.Padding(4)
        Me.Clb_Fields.Name = "Clb_Fields"
        Me.Clb_Fields.Size = New System.Drawing.Size(229, 591)
        Me.Clb_Fields.TabIndex = 13
        '
        'lb_Fields
        '
        Me.lb_Fields.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lb_Fields.AutoSize = True
        Me.lb_Fields.Location = New System.Drawing.Point(4, 9)
        Me.lb_Fields.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lb_Fields.Name = "lb_Fields"
        Me.lb_Fields.Size = New System.Drawing.Size(229, 16)
        Me.lb_Fields.TabIndex = 14
        Me.lb_Fields.Text = "Select Fields"
        '
        'TabStatistics
        '
        Me.TabStatistics.Controls.Add(Me.NumericField)
        Me.TabStatistics.Controls.Add(Me.DateField)
        Me.TabStatistics.Controls.Add(Me.CharacterField)
        Me.TabStatistics.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        '
        '
        '
        Me.TabStatistics.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.TabStatistics.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.TabStatistics.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabStatistics.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.TabStatistics.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.TabStatistics.DisplayStyleProvider.FocusTrack = False
        Me.TabStatistics.DisplayStyleProvider.HotTrack = True
        Me.TabStatistics.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TabStatistics.DisplayStyleProvider.Opacity = 1.0!
        Me.TabStatistics.DisplayStyleProvider.Overlap = 16
        Me.TabStatistics.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.TabStatistics.DisplayStyleProvider.Radius = 20
        Me.TabStatistics.DisplayStyleProvider.ShowTabCloser = False
        Me.TabStatistics.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.TabStatistics.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.TabStatistics.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.TabStatistics.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabStatistics.HotTrack = True
        Me.TabStatistics.Location = New System.Drawing.Point(241, 38)
        Me.TabStatistics.Margin = New System.Windows.Forms.Padding(4)
        Me.TabStatistics.Name = "TabStatistics"
        Me.TabStatistics.SelectedIndex = 0
        Me.TabStatistics.Size = New System.Drawing.Size(756, 591)
        Me.TabStatistics.TabIndex = 11
        '
        'NumericField
        '
        Me.NumericField.AccessibleName = "NumericField"
        Me.NumericField.BackColor = System.Drawing.SystemColors.Control
        Me.NumericField.Controls.Add(Me.btn_SetNumeric)
        Me.NumericField.Controls.Add(Me.cb_NSelectAll)
        Me.NumericField.Controls.Add(Me.cb_NAveragePositive)
        Me.NumericField.Controls.Add(Me.cb_NNumberNegetive)
        Me.NumericField.Controls.Add(Me.cb_NSumNegetive)
        Me.NumericField.Controls.Add(Me.cb_NAverageNegetive)
        Me.NumericField.Controls.Add(Me.cb_NNetvalue)
        Me.NumericField.Controls.Add(Me.cb_NAbsolute)
        Me.NumericField.Controls.Add(Me.cb_NMaxValue)
        Me.NumericField.Controls.Add(Me.cb_NMinValue)
        Me.NumericField.Controls.Add(Me.cb_NNumberPositive)
        Me.NumericField.Controls.Add(Me.cb_NNumberZeroValue)
        Me.NumericField.Controls.Add(Me.cb_NRange)
        Me.NumericField.Controls.Add(Me.cb_NVariance)
        Me.NumericField.Controls.Add(Me.cb_NNullValues)
        Me.NumericField.Controls.Add(Me.cb_NSum)
        Me.NumericField.Controls.Add(Me.cb_NTotalRows)
        Me.NumericField.Location = New System.Drawing.Point(4, 30)
        Me.NumericField.Margin = New System.Windows.Forms.Padding(4)
        Me.NumericField.Name = "NumericField"
        Me.NumericField.Padding = New System.Windows.Forms.Padding(4)
        Me.NumericField.Size = New System.Drawing.Size(748, 557)
        Me.NumericField.TabIndex = 0
        Me.NumericField.Text = "Numeric Field"
        '
        'btn_SetNumeric
        '
        Me.btn_SetNumeric.Location = New System.Drawing.Point(499, 375)
        Me.btn_SetNumeric.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_SetNumeric.Name = "btn_SetNumeric"
        Me.btn_SetNumeric.Size = New System.Drawing.Size(197, 32)
        Me.btn_SetNumeric.TabIndex = 50
        Me.btn_SetNumeric.Text = "Retain Settings"
        Me.btn_SetNumeric.UseVisualStyleBackColor = True
        '
        'cb_NSelectAll
        '
        Me.cb_NSelectAll.AutoSize = True
        Me.cb_NSelectAll.Location = New System.Drawing.Point(20, 18)
        Me.cb_NSelectAll.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_NSelectAll.Name = "cb_NSelectAll"
        Me.cb_NSelectAll.Size = New System.Drawing.Size(194, 20)
        Me.cb_NSelectAll.TabIndex = 18
        Me.cb_NSelectAll.Text = "Select All Numeric Statistics"
        Me.cb_NSelectAll.UseVisualStyleBackColor = True
        '
        'cb_NAveragePositive
        '
        Me.cb_NAveragePositive.AutoSize = True
        Me.cb_NAveragePositive.Location = New System.Drawing.Point(20, 73)
        Me.cb_NAveragePositive.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_NAveragePositive.Name = "cb_NAveragePositive"
        Me.cb_NAveragePositive.Size = New System.Drawing.Size(201, 20)
        Me.cb_NAveragePositive.TabIndex = 17
        Me.cb_NAveragePositive.Text = "Average of Positive Records"
        Me.cb_NAveragePositive.UseVisualStyleBackColor = True
        '
        'cb_NNumberNegetive
        '
        Me.cb_NNumberNegetive.AutoSize = True
        Me.cb_NNumberNegetive.Location = New System.Drawing.Point(20, 128)
        Me.cb_NNumberNegetive.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_NNumberNegetive.Name = "cb_NNumberNegetive"
        Me.cb_NNumberNegetive.Size = New System.Drawing.Size(204, 20)
        Me.cb_NNumberNegetive.TabIndex = 16
        Me.cb_NNumberNegetive.Text = "Number of Negative Records"
        Me.cb_NNumberNegetive.UseVisualStyleBackColor = True
        '
        'cb_NSumNegetive
        '
        Me.cb_NSumNegetive.AutoSize = True
        Me.cb_NSumNegetive.Location = New System.Drawing.Point(499, 73)
        Me.cb_NSumNegetive.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_NSumNegetive.Name = "cb_NSumNegetive"
        Me.cb_NSumNegetive.Size = New System.Drawing.Size(183, 20)
        Me.cb_NSumNegetive.TabIndex = 15
        Me.cb_NSumNegetive.Text = "Sum of Negative Records"
        Me.cb_NSumNegetive.UseVisualStyleBackColor = True
        '
        'cb_NAverageNegetive
        '
        Me.cb_NAverageNegetive.AutoSize = True
        Me.cb_NAverageNegetive.Location = New System.Drawing.Point(256, 73)
        Me.cb_NAverageNegetive.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_NAverageNegetive.Name = "cb_NAverageNegetive"
        Me.cb_NAverageNegetive.Size = New System.Drawing.Size(208, 20)
        Me.cb_NAverageNegetive.TabIndex = 14
        Me.cb_NAverageNegetive.Text = "Average of Negative Records"
        Me.cb_NAverageNegetive.UseVisualStyleBackColor = True
        '
        'cb_NNetvalue
        '
        Me.cb_NNetvalue.AutoSize = True
        Me.cb_NNetvalue.Location = New System.Drawing.Point(20, 292)
        Me.cb_NNetvalue.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_NNetvalue.Name = "cb_NNetvalue"
        Me.cb_NNetvalue.Size = New System.Drawing.Size(83, 20)
        Me.cb_NNetvalue.TabIndex = 13
        Me.cb_NNetvalue.Text = "Netvalue"
        Me.cb_NNetvalue.UseVisualStyleBackColor = True
        '
        'cb_NAbsolute
        '
        Me.cb_NAbsolute.AutoSize = True
        Me.cb_NAbsolute.Location = New System.Drawing.Point(499, 238)
        Me.cb_NAbsolute.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_NAbsolute.Name = "cb_NAbsolute"
        Me.cb_NAbsolute.Size = New System.Drawing.Size(82, 20)
        Me.cb_NAbsolute.TabIndex = 12
        Me.cb_NAbsolute.Text = "Absolute"
        Me.cb_NAbsolute.UseVisualStyleBackColor = True
        '
        'cb_NMaxValue
        '
        Me.cb_NMaxValue.AutoSize = True
        Me.cb_NMaxValue.Location = New System.Drawing.Point(256, 238)
        Me.cb_NMaxValue.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_NMaxValue.Name = "cb_NMaxValue"
        Me.cb_NMaxValue.Size = New System.Drawing.Size(124, 20)
        Me.cb_NMaxValue.TabIndex = 11
        Me.cb_NMaxValue.Text = "Maximum Value"
        Me.cb_NMaxValue.UseVisualStyleBackColor = True
        '
        'cb_NMinValue
        '
        Me.cb_NMinValue.AutoSize = True
        Me.cb_NMinValue.Location = New System.Drawing.Point(20, 238)
        Me.cb_NMinValue.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_NMinValue.Name = "cb_NMinValue"
        Me.cb_NMinValue.Size = New System.Drawing.Size(120, 20)
        Me.cb_NMinValue.TabIndex = 10
        Me.cb_NMinValue.Text = "Minimum Value"
        Me.cb_NMinValue.UseVisualStyleBackColor = True
        '
        'cb_NNumberPositive
        '
        Me.cb_NNumberPositive.AutoSize = True
        Me.cb_NNumberPositive.Location = New System.Drawing.Point(256, 128)
        Me.cb_NNumberPositive.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_NNumberPositive.Name = "cb_NNumberPositive"
        Me.cb_NNumberPositive.Size = New System.Drawing.Size(197, 20)
        Me.cb_NNumberPositive.TabIndex = 8
        Me.cb_NNumberPositive.Text = "Number of Positive Records"
        Me.cb_NNumberPositive.UseVisualStyleBackColor = True
        '
        'cb_NNumberZeroValue
        '
        Me.cb_NNumberZeroValue.AutoSize = True
        Me.cb_NNumberZeroValue.Location = New System.Drawing.Point(499, 128)
        Me.cb_NNumberZeroValue.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_NNumberZeroValue.Name = "cb_NNumberZeroValue"
        Me.cb_NNumberZeroValue.Size = New System.Drawing.Size(208, 20)
        Me.cb_NNumberZeroValue.TabIndex = 7
        Me.cb_NNumberZeroValue.Text = "Number of Zero Value Record"
        Me.cb_NNumberZeroValue.UseVisualStyleBackColor = True
        '
        'cb_NRange
        '
        Me.cb_NRange.AutoSize = True
        Me.cb_NRange.Location = New System.Drawing.Point(256, 292)
        Me.cb_NRange.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_NRange.Name = "cb_NRange"
        Me.cb_NRange.Size = New System.Drawing.Size(70, 20)
        Me.cb_NRange.TabIndex = 6
        Me.cb_NRange.Text = "Range"
        Me.cb_NRange.UseVisualStyleBackColor = True
        '
        'cb_NVariance
        '
        Me.cb_NVariance.AutoSize = True
        Me.cb_NVariance.Location = New System.Drawing.Point(499, 292)
        Me.cb_NVariance.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_NVariance.Name = "cb_NVariance"
        Me.cb_NVariance.Size = New System.Drawing.Size(83, 20)
        Me.cb_NVariance.TabIndex = 5
        Me.cb_NVariance.Text = "Variance"
        Me.cb_NVariance.UseVisualStyleBackColor = True
        '
        'cb_NNullValues
        '
        Me.cb_NNullValues.AutoSize = True
        Me.cb_NNullValues.Location = New System.Drawing.Point(20, 183)
        Me.cb_NNullValues.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_NNullValues.Name = "cb_NNullValues"
        Me.cb_NNullValues.Size = New System.Drawing.Size(162, 20)
        Me.cb_NNullValues.TabIndex = 4
        Me.cb_NNullValues.Text = "Number of Null Values"
        Me.cb_NNullValues.UseVisualStyleBackColor = True
        '
        'cb_NSum
        '
        Me.cb_NSum.AutoSize = True
        Me.cb_NSum.Location = New System.Drawing.Point(256, 183)
        Me.cb_NSum.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_NSum.Name = "cb_NSum"
        Me.cb_NSum.Size = New System.Drawing.Size(145, 20)
        Me.cb_NSum.TabIndex = 1
        Me.cb_NSum.Text = "Sum Of All Records"
        Me.cb_NSum.UseVisualStyleBackColor = True
        '
        'cb_NTotalRows
        '
        Me.cb_NTotalRows.AutoSize = True
        Me.cb_NTotalRows.Location = New System.Drawing.Point(499, 183)
        Me.cb_NTotalRows.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_NTotalRows.Name = "cb_NTotalRows"
        Me.cb_NTotalRows.Size = New System.Drawing.Size(162, 20)
        Me.cb_NTotalRows.TabIndex = 0
        Me.cb_NTotalRows.Text = "Total Number of Rows"
        Me.cb_NTotalRows.UseVisualStyleBackColor = True
        '
        'DateField
        '
        Me.DateField.AccessibleName = "DateField"
        Me.DateField.BackColor = System.Drawing.SystemColors.Control
        Me.DateField.Controls.Add(Me.btn_SetDate)
        Me.DateField.Controls.Add(Me.GroupBox3)
        Me.DateField.Controls.Add(Me.GroupBox2)
        Me.DateField.Controls.Add(Me.GroupBox1)
        Me.DateField.Controls.Add(Me.cb_DSelectAll)
        Me.DateField.Location = New System.Drawing.Point(4, 30)
        Me.DateField.Margin = New System.Windows.Forms.Padding(4)
        Me.DateField.Name = "DateField"
        Me.DateField.Padding = New System.Windows.Forms.Padding(4)
        Me.DateField.Size = New System.Drawing.Size(748, 557)
        Me.DateField.TabIndex = 2
        Me.DateField.Text = "Date Field"
        '
        'btn_SetDate
        '
        Me.btn_SetDate.Location = New System.Drawing.Point(464, 473)
        Me.btn_SetDate.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_SetDate.Name = "btn_SetDate"
        Me.btn_SetDate.Size = New System.Drawing.Size(197, 32)
        Me.btn_SetDate.TabIndex = 49
        Me.btn_SetDate.Text = "Retain Settings"
        Me.btn_SetDate.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cb_DPJan)
        Me.GroupBox3.Controls.Add(Me.cb_DPJune)
        Me.GroupBox3.Controls.Add(Me.cb_DPMay)
        Me.GroupBox3.Controls.Add(Me.cb_DMonths)
        Me.GroupBox3.Controls.Add(Me.cb_DPApr)
        Me.GroupBox3.Controls.Add(Me.cb_DPFeb)
        Me.GroupBox3.Controls.Add(Me.cb_DPDec)
        Me.GroupBox3.Controls.Add(Me.cb_DPMar)
        Me.GroupBox3.Controls.Add(Me.cb_DPNov)
        Me.GroupBox3.Controls.Add(Me.cb_DPAug)
        Me.GroupBox3.Controls.Add(Me.cb_DPOct)
        Me.GroupBox3.Controls.Add(Me.cb_DPJuly)
        Me.GroupBox3.Controls.Add(Me.cb_DPSep)
        Me.GroupBox3.Location = New System.Drawing.Point(13, 155)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Size = New System.Drawing.Size(404, 311)
        Me.GroupBox3.TabIndex = 48
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Date - Population By Month"
        '
        'cb_DPJan
        '
        Me.cb_DPJan.AutoSize = True
        Me.cb_DPJan.Location = New System.Drawing.Point(12, 53)
        Me.cb_DPJan.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_DPJan.Name = "cb_DPJan"
        Me.cb_DPJan.Size = New System.Drawing.Size(157, 20)
        Me.cb_DPJan.TabIndex = 30
        Me.cb_DPJan.Text = "Population in January"
        Me.cb_DPJan.UseVisualStyleBackColor = True
        '
        'cb_DPJune
        '
        Me.cb_DPJune.AutoSize = True
        Me.cb_DPJune.Location = New System.Drawing.Point(12, 274)
        Me.cb_DPJune.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_DPJune.Name = "cb_DPJune"
        Me.cb_DPJune.Size = New System.Drawing.Size(138, 20)
        Me.cb_DPJune.TabIndex = 21
        Me.cb_DPJune.Text = "Population in June"
        Me.cb_DPJune.UseVisualStyleBackColor = True
        '
        'cb_DPMay
        '
        Me.cb_DPMay.AutoSize = True
        Me.cb_DPMay.Location = New System.Drawing.Point(12, 231)
        Me.cb_DPMay.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_DPMay.Name = "cb_DPMay"
        Me.cb_DPMay.Size = New System.Drawing.Size(135, 20)
        Me.cb_DPMay.TabIndex = 24
        Me.cb_DPMay.Text = "Population in May"
        Me.cb_DPMay.UseVisualStyleBackColor = True
        '
        'cb_DMonths
        '
        Me.cb_DMonths.AutoSize = True
        Me.cb_DMonths.Location = New System.Drawing.Point(275, 23)
        Me.cb_DMonths.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_DMonths.Name = "cb_DMonths"
        Me.cb_DMonths.Size = New System.Drawing.Size(85, 20)
        Me.cb_DMonths.TabIndex = 36
        Me.cb_DMonths.Text = "Select All"
        Me.cb_DMonths.UseVisualStyleBackColor = True
        Me.cb_DMonths.Visible = False
        '
        'cb_DPApr
        '
        Me.cb_DPApr.AutoSize = True
        Me.cb_DPApr.Location = New System.Drawing.Point(12, 188)
        Me.cb_DPApr.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_DPApr.Name = "cb_DPApr"
        Me.cb_DPApr.Size = New System.Drawing.Size(136, 20)
        Me.cb_DPApr.TabIndex = 25
        Me.cb_DPApr.Text = "Population in April"
        Me.cb_DPApr.UseVisualStyleBackColor = True
        '
        'cb_DPFeb
        '
        Me.cb_DPFeb.AutoSize = True
        Me.cb_DPFeb.Location = New System.Drawing.Point(12, 96)
        Me.cb_DPFeb.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_DPFeb.Name = "cb_DPFeb"
        Me.cb_DPFeb.Size = New System.Drawing.Size(163, 20)
        Me.cb_DPFeb.TabIndex = 31
        Me.cb_DPFeb.Text = "Population in February"
        Me.cb_DPFeb.UseVisualStyleBackColor = True
        '
        'cb_DPDec
        '
        Me.cb_DPDec.AutoSize = True
        Me.cb_DPDec.Location = New System.Drawing.Point(204, 274)
        Me.cb_DPDec.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_DPDec.Name = "cb_DPDec"
        Me.cb_DPDec.Size = New System.Drawing.Size(173, 20)
        Me.cb_DPDec.TabIndex = 29
        Me.cb_DPDec.Text = "Population in December"
        Me.cb_DPDec.UseVisualStyleBackColor = True
        '
        'cb_DPMar
        '
        Me.cb_DPMar.AutoSize = True
        Me.cb_DPMar.Location = New System.Drawing.Point(12, 143)
        Me.cb_DPMar.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_DPMar.Name = "cb_DPMar"
        Me.cb_DPMar.Size = New System.Drawing.Size(146, 20)
        Me.cb_DPMar.TabIndex = 32
        Me.cb_DPMar.Text = "Population in March"
        Me.cb_DPMar.UseVisualStyleBackColor = True
        '
        'cb_DPNov
        '
        Me.cb_DPNov.AutoSize = True
        Me.cb_DPNov.Location = New System.Drawing.Point(204, 231)
        Me.cb_DPNov.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_DPNov.Name = "cb_DPNov"
        Me.cb_DPNov.Size = New System.Drawing.Size(173, 20)
        Me.cb_DPNov.TabIndex = 28
        Me.cb_DPNov.Text = "Population in November"
        Me.cb_DPNov.UseVisualStyleBackColor = True
        '
        'cb_DPAug
        '
        Me.cb_DPAug.AutoSize = True
        Me.cb_DPAug.Location = New System.Drawing.Point(204, 96)
        Me.cb_DPAug.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_DPAug.Name = "cb_DPAug"
        Me.cb_DPAug.Size = New System.Drawing.Size(150, 20)
        Me.cb_DPAug.TabIndex = 19
        Me.cb_DPAug.Text = "Population in August"
        Me.cb_DPAug.UseVisualStyleBackColor = True
        '
        'cb_DPOct
        '
        Me.cb_DPOct.AutoSize = True
        Me.cb_DPOct.Location = New System.Drawing.Point(208, 188)
        Me.cb_DPOct.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_DPOct.Name = "cb_DPOct"
        Me.cb_DPOct.Size = New System.Drawing.Size(157, 20)
        Me.cb_DPOct.TabIndex = 27
        Me.cb_DPOct.Text = "Population in October"
        Me.cb_DPOct.UseVisualStyleBackColor = True
        '
        'cb_DPJuly
        '
        Me.cb_DPJuly.AutoSize = True
        Me.cb_DPJuly.Location = New System.Drawing.Point(204, 53)
        Me.cb_DPJuly.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_DPJuly.Name = "cb_DPJuly"
        Me.cb_DPJuly.Size = New System.Drawing.Size(133, 20)
        Me.cb_DPJuly.TabIndex = 20
        Me.cb_DPJuly.Text = "Population in July"
        Me.cb_DPJuly.UseVisualStyleBackColor = True
        '
        'cb_DPSep
        '
        Me.cb_DPSep.AutoSize = True
        Me.cb_DPSep.Location = New System.Drawing.Point(204, 143)
        Me.cb_DPSep.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_DPSep.Name = "cb_DPSep"
        Me.cb_DPSep.Size = New System.Drawing.Size(176, 20)
        Me.cb_DPSep.TabIndex = 26
        Me.cb_DPSep.Text = "Population in September"
        Me.cb_DPSep.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cb_DWednesday)
        Me.GroupBox2.Controls.Add(Me.cb_DTuesday)
        Me.GroupBox2.Controls.Add(Me.cb_DDays)
        Me.GroupBox2.Controls.Add(Me.cb_DFriday)
        Me.GroupBox2.Controls.Add(Me.cb_DThursday)
        Me.GroupBox2.Controls.Add(Me.cb_dSaturday)
        Me.GroupBox2.Controls.Add(Me.cb_DMonday)
        Me.GroupBox2.Controls.Add(Me.cb_DSunday)
        Me.GroupBox2.Location = New System.Drawing.Point(448, 52)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(267, 415)
        Me.GroupBox2.TabIndex = 47
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Date - Population By Day"
        '
        'cb_DWednesday
        '
        Me.cb_DWednesday.AutoSize = True
        Me.cb_DWednesday.Location = New System.Drawing.Point(16, 151)
        Me.cb_DWednesday.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_DWednesday.Name = "cb_DWednesday"
        Me.cb_DWednesday.Size = New System.Drawing.Size(183, 20)
        Me.cb_DWednesday.TabIndex = 38
        Me.cb_DWednesday.Text = "Population in Wednesday"
        Me.cb_DWednesday.UseVisualStyleBackColor = True
        '
        'cb_DTuesday
        '
        Me.cb_DTuesday.AutoSize = True
        Me.cb_DTuesday.Location = New System.Drawing.Point(16, 105)
        Me.cb_DTuesday.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_DTuesday.Name = "cb_DTuesday"
        Me.cb_DTuesday.Size = New System.Drawing.Size(163, 20)
        Me.cb_DTuesday.TabIndex = 35
        Me.cb_DTuesday.Text = "Population in Tuesday"
        Me.cb_DTuesday.UseVisualStyleBackColor = True
        '
        'cb_DDays
        '
        Me.cb_DDays.AutoSize = True
        Me.cb_DDays.Location = New System.Drawing.Point(152, 30)
        Me.cb_DDays.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_DDays.Name = "cb_DDays"
        Me.cb_DDays.Size = New System.Drawing.Size(85, 20)
        Me.cb_DDays.TabIndex = 40
        Me.cb_DDays.Text = "Select All"
        Me.cb_DDays.UseVisualStyleBackColor = True
        Me.cb_DDays.Visible = False
        '
        'cb_DFriday
        '
        Me.cb_DFriday.AutoSize = True
        Me.cb_DFriday.Location = New System.Drawing.Point(16, 240)
        Me.cb_DFriday.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_DFriday.Name = "cb_DFriday"
        Me.cb_DFriday.Size = New System.Drawing.Size(147, 20)
        Me.cb_DFriday.TabIndex = 44
        Me.cb_DFriday.Text = "Population in Friday"
        Me.cb_DFriday.UseVisualStyleBackColor = True
        '
        'cb_DThursday
        '
        Me.cb_DThursday.AutoSize = True
        Me.cb_DThursday.Location = New System.Drawing.Point(16, 197)
        Me.cb_DThursday.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_DThursday.Name = "cb_DThursday"
        Me.cb_DThursday.Size = New System.Drawing.Size(166, 20)
        Me.cb_DThursday.TabIndex = 37
        Me.cb_DThursday.Text = "Population in Thursday"
        Me.cb_DThursday.UseVisualStyleBackColor = True
        '
        'cb_dSaturday
        '
        Me.cb_dSaturday.AutoSize = True
        Me.cb_dSaturday.Location = New System.Drawing.Point(16, 283)
        Me.cb_dSaturday.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_dSaturday.Name = "cb_dSaturday"
        Me.cb_dSaturday.Size = New System.Drawing.Size(163, 20)
        Me.cb_dSaturday.TabIndex = 43
        Me.cb_dSaturday.Text = "Population in Saturday"
        Me.cb_dSaturday.UseVisualStyleBackColor = True
        '
        'cb_DMonday
        '
        Me.cb_DMonday.AutoSize = True
        Me.cb_DMonday.Location = New System.Drawing.Point(16, 62)
        Me.cb_DMonday.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_DMonday.Name = "cb_DMonday"
        Me.cb_DMonday.Size = New System.Drawing.Size(158, 20)
        Me.cb_DMonday.TabIndex = 39
        Me.cb_DMonday.Text = "Population in Monday"
        Me.cb_DMonday.UseVisualStyleBackColor = True
        '
        'cb_DSunday
        '
        Me.cb_DSunday.AutoSize = True
        Me.cb_DSunday.Location = New System.Drawing.Point(16, 332)
        Me.cb_DSunday.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_DSunday.Name = "cb_DSunday"
        Me.cb_DSunday.Size = New System.Drawing.Size(155, 20)
        Me.cb_DSunday.TabIndex = 42
        Me.cb_DSunday.Text = "Population in Sunday"
        Me.cb_DSunday.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cb_DNullValues)
        Me.GroupBox1.Controls.Add(Me.cb_DEarliestDate)
        Me.GroupBox1.Controls.Add(Me.cb_DLatestDate)
        Me.GroupBox1.Controls.Add(Me.cb_DNoRecords)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 48)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(404, 106)
        Me.GroupBox1.TabIndex = 46
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Date Field Statistics"
        '
        'cb_DNullValues
        '
        Me.cb_DNullValues.AutoSize = True
        Me.cb_DNullValues.Location = New System.Drawing.Point(20, 65)
        Me.cb_DNullValues.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_DNullValues.Name = "cb_DNullValues"
        Me.cb_DNullValues.Size = New System.Drawing.Size(155, 20)
        Me.cb_DNullValues.TabIndex = 22
        Me.cb_DNullValues.Text = "Number of Null Value"
        Me.cb_DNullValues.UseVisualStyleBackColor = True
        '
        'cb_DEarliestDate
        '
        Me.cb_DEarliestDate.AutoSize = True
        Me.cb_DEarliestDate.Location = New System.Drawing.Point(220, 65)
        Me.cb_DEarliestDate.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_DEarliestDate.Name = "cb_DEarliestDate"
        Me.cb_DEarliestDate.Size = New System.Drawing.Size(106, 20)
        Me.cb_DEarliestDate.TabIndex = 45
        Me.cb_DEarliestDate.Text = "Earliest Date"
        Me.cb_DEarliestDate.UseVisualStyleBackColor = True
        '
        'cb_DLatestDate
        '
        Me.cb_DLatestDate.AutoSize = True
        Me.cb_DLatestDate.Location = New System.Drawing.Point(220, 30)
        Me.cb_DLatestDate.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_DLatestDate.Name = "cb_DLatestDate"
        Me.cb_DLatestDate.Size = New System.Drawing.Size(97, 20)
        Me.cb_DLatestDate.TabIndex = 23
        Me.cb_DLatestDate.Text = "Latest Date"
        Me.cb_DLatestDate.UseVisualStyleBackColor = True
        '
        'cb_DNoRecords
        '
        Me.cb_DNoRecords.AutoSize = True
        Me.cb_DNoRecords.Location = New System.Drawing.Point(20, 30)
        Me.cb_DNoRecords.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_DNoRecords.Name = "cb_DNoRecords"
        Me.cb_DNoRecords.Size = New System.Drawing.Size(150, 20)
        Me.cb_DNoRecords.TabIndex = 33
        Me.cb_DNoRecords.Text = "Total No of Records"
        Me.cb_DNoRecords.UseVisualStyleBackColor = True
        '
        'cb_DSelectAll
        '
        Me.cb_DSelectAll.AutoSize = True
        Me.cb_DSelectAll.Location = New System.Drawing.Point(25, 7)
        Me.cb_DSelectAll.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_DSelectAll.Name = "cb_DSelectAll"
        Me.cb_DSelectAll.Size = New System.Drawing.Size(173, 20)
        Me.cb_DSelectAll.TabIndex = 34
        Me.cb_DSelectAll.Text = "Select All Date Statistics"
        Me.cb_DSelectAll.UseVisualStyleBackColor = True
        '
        'CharacterField
        '
        Me.CharacterField.BackColor = System.Drawing.SystemColors.Control
        Me.CharacterField.Controls.Add(Me.btn_SetCharacter)
        Me.CharacterField.Controls.Add(Me.GroupBox4)
        Me.CharacterField.Controls.Add(Me.cb_CSelectAll)
        Me.CharacterField.Controls.Add(Me.cb_CNullValues)
        Me.CharacterField.Controls.Add(Me.cb_CStatingValue)
        Me.CharacterField.Controls.Add(Me.cb_CNoOfRows)
        Me.CharacterField.Controls.Add(Me.cb_CEndingValue)
        Me.CharacterField.Location = New System.Drawing.Point(4, 30)
        Me.CharacterField.Margin = New System.Windows.Forms.Padding(4)
        Me.CharacterField.Name = "CharacterField"
        Me.CharacterField.Size = New System.Drawing.Size(748, 557)
        Me.CharacterField.TabIndex = 3
        Me.CharacterField.Text = "Character Field"
        '
        'btn_SetCharacter
        '
        Me.btn_SetCharacter.Location = New System.Drawing.Point(488, 512)
        Me.btn_SetCharacter.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_SetCharacter.Name = "btn_SetCharacter"
        Me.btn_SetCharacter.Size = New System.Drawing.Size(197, 32)
        Me.btn_SetCharacter.TabIndex = 79
        Me.btn_SetCharacter.Text = "Retain Settings"
        Me.btn_SetCharacter.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cb_CStartA)
        Me.GroupBox4.Controls.Add(Me.cb_CStartingWith)
        Me.GroupBox4.Controls.Add(Me.cb_CStartZ)
        Me.GroupBox4.Controls.Add(Me.cb_CStartY)
        Me.GroupBox4.Controls.Add(Me.cb_CStartB)
        Me.GroupBox4.Controls.Add(Me.cb_CStartC)
        Me.GroupBox4.Controls.Add(Me.cb_CStartW)
        Me.GroupBox4.Controls.Add(Me.cb_CStartU)
        Me.GroupBox4.Controls.Add(Me.cb_CStartX)
        Me.GroupBox4.Controls.Add(Me.cb_CStartT)
        Me.GroupBox4.Controls.Add(Me.cb_CStartV)
        Me.GroupBox4.Controls.Add(Me.cb_CStartD)
        Me.GroupBox4.Controls.Add(Me.cb_CStartE)
        Me.GroupBox4.Controls.Add(Me.cb_CStartF)
        Me.GroupBox4.Controls.Add(Me.cb_CStartG)
        Me.GroupBox4.Controls.Add(Me.cb_CStartH)
        Me.GroupBox4.Controls.Add(Me.cb_CStartS)
        Me.GroupBox4.Controls.Add(Me.cb_CStartR)
        Me.GroupBox4.Controls.Add(Me.cb_CStartQ)
        Me.GroupBox4.Controls.Add(Me.cb_CStartL)
        Me.GroupBox4.Controls.Add(Me.cb_CStartI)
        Me.GroupBox4.Controls.Add(Me.cb_CStartJ)
        Me.GroupBox4.Controls.Add(Me.cb_CStartP)
        Me.GroupBox4.Controls.Add(Me.cb_CStartO)
        Me.GroupBox4.Controls.Add(Me.cb_CStartM)
        Me.GroupBox4.Controls.Add(Me.cb_CStartK)
        Me.GroupBox4.Controls.Add(Me.cb_CStartN)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 98)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox4.Size = New System.Drawing.Size(733, 409)
        Me.GroupBox4.TabIndex = 79
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Statistics for starting with character"
        '
        'cb_CStartA
        '
        Me.cb_CStartA.AutoSize = True
        Me.cb_CStartA.Location = New System.Drawing.Point(7, 66)
        Me.cb_CStartA.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartA.Name = "cb_CStartA"
        Me.cb_CStartA.Size = New System.Drawing.Size(141, 20)
        Me.cb_CStartA.TabIndex = 51
        Me.cb_CStartA.Text = "Starting With a or A"
        Me.cb_CStartA.UseVisualStyleBackColor = True
        '
        'cb_CStartingWith
        '
        Me.cb_CStartingWith.AutoSize = True
        Me.cb_CStartingWith.Location = New System.Drawing.Point(528, 23)
        Me.cb_CStartingWith.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartingWith.Name = "cb_CStartingWith"
        Me.cb_CStartingWith.Size = New System.Drawing.Size(155, 20)
        Me.cb_CStartingWith.TabIndex = 63
        Me.cb_CStartingWith.Text = "Select all starting with"
        Me.cb_CStartingWith.UseVisualStyleBackColor = True
        Me.cb_CStartingWith.Visible = False
        '
        'cb_CStartZ
        '
        Me.cb_CStartZ.AutoSize = True
        Me.cb_CStartZ.Location = New System.Drawing.Point(561, 268)
        Me.cb_CStartZ.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartZ.Name = "cb_CStartZ"
        Me.cb_CStartZ.Size = New System.Drawing.Size(138, 20)
        Me.cb_CStartZ.TabIndex = 77
        Me.cb_CStartZ.Text = "Starting With z or Z"
        Me.cb_CStartZ.UseVisualStyleBackColor = True
        '
        'cb_CStartY
        '
        Me.cb_CStartY.AutoSize = True
        Me.cb_CStartY.Location = New System.Drawing.Point(561, 222)
        Me.cb_CStartY.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartY.Name = "cb_CStartY"
        Me.cb_CStartY.Size = New System.Drawing.Size(140, 20)
        Me.cb_CStartY.TabIndex = 78
        Me.cb_CStartY.Text = "Starting With y or Y"
        Me.cb_CStartY.UseVisualStyleBackColor = True
        '
        'cb_CStartB
        '
        Me.cb_CStartB.AutoSize = True
        Me.cb_CStartB.Location = New System.Drawing.Point(8, 114)
        Me.cb_CStartB.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartB.Name = "cb_CStartB"
        Me.cb_CStartB.Size = New System.Drawing.Size(141, 20)
        Me.cb_CStartB.TabIndex = 48
        Me.cb_CStartB.Text = "Starting With b or B"
        Me.cb_CStartB.UseVisualStyleBackColor = True
        '
        'cb_CStartC
        '
        Me.cb_CStartC.AutoSize = True
        Me.cb_CStartC.Location = New System.Drawing.Point(8, 167)
        Me.cb_CStartC.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartC.Name = "cb_CStartC"
        Me.cb_CStartC.Size = New System.Drawing.Size(140, 20)
        Me.cb_CStartC.TabIndex = 47
        Me.cb_CStartC.Text = "Starting With c or C"
        Me.cb_CStartC.UseVisualStyleBackColor = True
        '
        'cb_CStartW
        '
        Me.cb_CStartW.AutoSize = True
        Me.cb_CStartW.Location = New System.Drawing.Point(561, 118)
        Me.cb_CStartW.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartW.Name = "cb_CStartW"
        Me.cb_CStartW.Size = New System.Drawing.Size(146, 20)
        Me.cb_CStartW.TabIndex = 74
        Me.cb_CStartW.Text = "Starting With w or W"
        Me.cb_CStartW.UseVisualStyleBackColor = True
        '
        'cb_CStartU
        '
        Me.cb_CStartU.AutoSize = True
        Me.cb_CStartU.Location = New System.Drawing.Point(371, 372)
        Me.cb_CStartU.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartU.Name = "cb_CStartU"
        Me.cb_CStartU.Size = New System.Drawing.Size(141, 20)
        Me.cb_CStartU.TabIndex = 75
        Me.cb_CStartU.Text = "Starting With u or U"
        Me.cb_CStartU.UseVisualStyleBackColor = True
        '
        'cb_CStartX
        '
        Me.cb_CStartX.AutoSize = True
        Me.cb_CStartX.Location = New System.Drawing.Point(561, 171)
        Me.cb_CStartX.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartX.Name = "cb_CStartX"
        Me.cb_CStartX.Size = New System.Drawing.Size(138, 20)
        Me.cb_CStartX.TabIndex = 73
        Me.cb_CStartX.Text = "Starting With x or X"
        Me.cb_CStartX.UseVisualStyleBackColor = True
        '
        'cb_CStartT
        '
        Me.cb_CStartT.AutoSize = True
        Me.cb_CStartT.Location = New System.Drawing.Point(369, 326)
        Me.cb_CStartT.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartT.Name = "cb_CStartT"
        Me.cb_CStartT.Size = New System.Drawing.Size(136, 20)
        Me.cb_CStartT.TabIndex = 76
        Me.cb_CStartT.Text = "Starting With t or T"
        Me.cb_CStartT.UseVisualStyleBackColor = True
        '
        'cb_CStartV
        '
        Me.cb_CStartV.AutoSize = True
        Me.cb_CStartV.Location = New System.Drawing.Point(560, 64)
        Me.cb_CStartV.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartV.Name = "cb_CStartV"
        Me.cb_CStartV.Size = New System.Drawing.Size(140, 20)
        Me.cb_CStartV.TabIndex = 72
        Me.cb_CStartV.Text = "Starting With v or V"
        Me.cb_CStartV.UseVisualStyleBackColor = True
        '
        'cb_CStartD
        '
        Me.cb_CStartD.AutoSize = True
        Me.cb_CStartD.Location = New System.Drawing.Point(7, 217)
        Me.cb_CStartD.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartD.Name = "cb_CStartD"
        Me.cb_CStartD.Size = New System.Drawing.Size(142, 20)
        Me.cb_CStartD.TabIndex = 46
        Me.cb_CStartD.Text = "Starting With d or D"
        Me.cb_CStartD.UseVisualStyleBackColor = True
        '
        'cb_CStartE
        '
        Me.cb_CStartE.AutoSize = True
        Me.cb_CStartE.Location = New System.Drawing.Point(7, 268)
        Me.cb_CStartE.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartE.Name = "cb_CStartE"
        Me.cb_CStartE.Size = New System.Drawing.Size(141, 20)
        Me.cb_CStartE.TabIndex = 53
        Me.cb_CStartE.Text = "Starting With e or E"
        Me.cb_CStartE.UseVisualStyleBackColor = True
        '
        'cb_CStartF
        '
        Me.cb_CStartF.AutoSize = True
        Me.cb_CStartF.Location = New System.Drawing.Point(7, 319)
        Me.cb_CStartF.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartF.Name = "cb_CStartF"
        Me.cb_CStartF.Size = New System.Drawing.Size(135, 20)
        Me.cb_CStartF.TabIndex = 54
        Me.cb_CStartF.Text = "Starting With f or F"
        Me.cb_CStartF.UseVisualStyleBackColor = True
        '
        'cb_CStartG
        '
        Me.cb_CStartG.AutoSize = True
        Me.cb_CStartG.Location = New System.Drawing.Point(8, 372)
        Me.cb_CStartG.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartG.Name = "cb_CStartG"
        Me.cb_CStartG.Size = New System.Drawing.Size(142, 20)
        Me.cb_CStartG.TabIndex = 55
        Me.cb_CStartG.Text = "Starting With g or G"
        Me.cb_CStartG.UseVisualStyleBackColor = True
        '
        'cb_CStartH
        '
        Me.cb_CStartH.AutoSize = True
        Me.cb_CStartH.Location = New System.Drawing.Point(185, 69)
        Me.cb_CStartH.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartH.Name = "cb_CStartH"
        Me.cb_CStartH.Size = New System.Drawing.Size(141, 20)
        Me.cb_CStartH.TabIndex = 56
        Me.cb_CStartH.Text = "Starting With h or H"
        Me.cb_CStartH.UseVisualStyleBackColor = True
        '
        'cb_CStartS
        '
        Me.cb_CStartS.AutoSize = True
        Me.cb_CStartS.Location = New System.Drawing.Point(372, 272)
        Me.cb_CStartS.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartS.Name = "cb_CStartS"
        Me.cb_CStartS.Size = New System.Drawing.Size(140, 20)
        Me.cb_CStartS.TabIndex = 68
        Me.cb_CStartS.Text = "Starting With s or S"
        Me.cb_CStartS.UseVisualStyleBackColor = True
        '
        'cb_CStartR
        '
        Me.cb_CStartR.AutoSize = True
        Me.cb_CStartR.Location = New System.Drawing.Point(372, 222)
        Me.cb_CStartR.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartR.Name = "cb_CStartR"
        Me.cb_CStartR.Size = New System.Drawing.Size(138, 20)
        Me.cb_CStartR.TabIndex = 69
        Me.cb_CStartR.Text = "Starting With r or R"
        Me.cb_CStartR.UseVisualStyleBackColor = True
        '
        'cb_CStartQ
        '
        Me.cb_CStartQ.AutoSize = True
        Me.cb_CStartQ.Location = New System.Drawing.Point(369, 171)
        Me.cb_CStartQ.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartQ.Name = "cb_CStartQ"
        Me.cb_CStartQ.Size = New System.Drawing.Size(142, 20)
        Me.cb_CStartQ.TabIndex = 70
        Me.cb_CStartQ.Text = "Starting With q or Q"
        Me.cb_CStartQ.UseVisualStyleBackColor = True
        '
        'cb_CStartL
        '
        Me.cb_CStartL.AutoSize = True
        Me.cb_CStartL.Location = New System.Drawing.Point(185, 273)
        Me.cb_CStartL.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartL.Name = "cb_CStartL"
        Me.cb_CStartL.Size = New System.Drawing.Size(134, 20)
        Me.cb_CStartL.TabIndex = 71
        Me.cb_CStartL.Text = "Starting With l or L"
        Me.cb_CStartL.UseVisualStyleBackColor = True
        '
        'cb_CStartI
        '
        Me.cb_CStartI.AutoSize = True
        Me.cb_CStartI.Location = New System.Drawing.Point(185, 114)
        Me.cb_CStartI.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartI.Name = "cb_CStartI"
        Me.cb_CStartI.Size = New System.Drawing.Size(130, 20)
        Me.cb_CStartI.TabIndex = 60
        Me.cb_CStartI.Text = "Starting With i or I"
        Me.cb_CStartI.UseVisualStyleBackColor = True
        '
        'cb_CStartJ
        '
        Me.cb_CStartJ.AutoSize = True
        Me.cb_CStartJ.Location = New System.Drawing.Point(185, 171)
        Me.cb_CStartJ.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartJ.Name = "cb_CStartJ"
        Me.cb_CStartJ.Size = New System.Drawing.Size(134, 20)
        Me.cb_CStartJ.TabIndex = 49
        Me.cb_CStartJ.Text = "Starting With j or J"
        Me.cb_CStartJ.UseVisualStyleBackColor = True
        '
        'cb_CStartP
        '
        Me.cb_CStartP.AutoSize = True
        Me.cb_CStartP.Location = New System.Drawing.Point(372, 116)
        Me.cb_CStartP.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartP.Name = "cb_CStartP"
        Me.cb_CStartP.Size = New System.Drawing.Size(141, 20)
        Me.cb_CStartP.TabIndex = 64
        Me.cb_CStartP.Text = "Starting With p or P"
        Me.cb_CStartP.UseVisualStyleBackColor = True
        '
        'cb_CStartO
        '
        Me.cb_CStartO.AutoSize = True
        Me.cb_CStartO.Location = New System.Drawing.Point(372, 63)
        Me.cb_CStartO.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartO.Name = "cb_CStartO"
        Me.cb_CStartO.Size = New System.Drawing.Size(142, 20)
        Me.cb_CStartO.TabIndex = 65
        Me.cb_CStartO.Text = "Starting With o or O"
        Me.cb_CStartO.UseVisualStyleBackColor = True
        '
        'cb_CStartM
        '
        Me.cb_CStartM.AutoSize = True
        Me.cb_CStartM.Location = New System.Drawing.Point(185, 326)
        Me.cb_CStartM.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartM.Name = "cb_CStartM"
        Me.cb_CStartM.Size = New System.Drawing.Size(146, 20)
        Me.cb_CStartM.TabIndex = 66
        Me.cb_CStartM.Text = "Starting With m or M"
        Me.cb_CStartM.UseVisualStyleBackColor = True
        '
        'cb_CStartK
        '
        Me.cb_CStartK.AutoSize = True
        Me.cb_CStartK.Location = New System.Drawing.Point(185, 223)
        Me.cb_CStartK.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartK.Name = "cb_CStartK"
        Me.cb_CStartK.Size = New System.Drawing.Size(139, 20)
        Me.cb_CStartK.TabIndex = 50
        Me.cb_CStartK.Text = "Starting With k or K"
        Me.cb_CStartK.UseVisualStyleBackColor = True
        '
        'cb_CStartN
        '
        Me.cb_CStartN.AutoSize = True
        Me.cb_CStartN.Location = New System.Drawing.Point(184, 372)
        Me.cb_CStartN.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStartN.Name = "cb_CStartN"
        Me.cb_CStartN.Size = New System.Drawing.Size(141, 20)
        Me.cb_CStartN.TabIndex = 62
        Me.cb_CStartN.Text = "Starting With n or N"
        Me.cb_CStartN.UseVisualStyleBackColor = True
        '
        'cb_CSelectAll
        '
        Me.cb_CSelectAll.AutoSize = True
        Me.cb_CSelectAll.Location = New System.Drawing.Point(17, 16)
        Me.cb_CSelectAll.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CSelectAll.Name = "cb_CSelectAll"
        Me.cb_CSelectAll.Size = New System.Drawing.Size(85, 20)
        Me.cb_CSelectAll.TabIndex = 61
        Me.cb_CSelectAll.Text = "Select All"
        Me.cb_CSelectAll.UseVisualStyleBackColor = True
        '
        'cb_CNullValues
        '
        Me.cb_CNullValues.AutoSize = True
        Me.cb_CNullValues.Location = New System.Drawing.Point(511, 55)
        Me.cb_CNullValues.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CNullValues.Name = "cb_CNullValues"
        Me.cb_CNullValues.Size = New System.Drawing.Size(162, 20)
        Me.cb_CNullValues.TabIndex = 59
        Me.cb_CNullValues.Text = "Number of Null Values"
        Me.cb_CNullValues.UseVisualStyleBackColor = True
        '
        'cb_CStatingValue
        '
        Me.cb_CStatingValue.AutoSize = True
        Me.cb_CStatingValue.Location = New System.Drawing.Point(193, 55)
        Me.cb_CStatingValue.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CStatingValue.Name = "cb_CStatingValue"
        Me.cb_CStatingValue.Size = New System.Drawing.Size(112, 20)
        Me.cb_CStatingValue.TabIndex = 58
        Me.cb_CStatingValue.Text = "Starting Value"
        Me.cb_CStatingValue.UseVisualStyleBackColor = True
        '
        'cb_CNoOfRows
        '
        Me.cb_CNoOfRows.AutoSize = True
        Me.cb_CNoOfRows.Location = New System.Drawing.Point(15, 55)
        Me.cb_CNoOfRows.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CNoOfRows.Name = "cb_CNoOfRows"
        Me.cb_CNoOfRows.Size = New System.Drawing.Size(126, 20)
        Me.cb_CNoOfRows.TabIndex = 57
        Me.cb_CNoOfRows.Text = "Total No of rows"
        Me.cb_CNoOfRows.UseVisualStyleBackColor = True
        '
        'cb_CEndingValue
        '
        Me.cb_CEndingValue.AutoSize = True
        Me.cb_CEndingValue.Location = New System.Drawing.Point(360, 55)
        Me.cb_CEndingValue.Margin = New System.Windows.Forms.Padding(4)
        Me.cb_CEndingValue.Name = "cb_CEndingValue"
        Me.cb_CEndingValue.Size = New System.Drawing.Size(109, 20)
        Me.cb_CEndingValue.TabIndex = 52
        Me.cb_CEndingValue.Text = "Ending Value"
        Me.cb_CEndingValue.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Dock = System.Windows.Forms.DockStyle.Left
        Me.Btn_Help.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Help.Location = New System.Drawing.Point(4, 675)
        Me.Btn_Help.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(88, 45)
        Me.Btn_Help.TabIndex = 13
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 83.43685!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 108.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.56315!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 122.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Cancel, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btn_Ok, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_LoadDefaultSettings, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(241, 675)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(756, 45)
        Me.TableLayoutPanel2.TabIndex = 12
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_QuickTip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_QuickTip.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_QuickTip.Location = New System.Drawing.Point(442, 4)
        Me.Btn_QuickTip.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(100, 37)
        Me.Btn_QuickTip.TabIndex = 14
        Me.Btn_QuickTip.Text = "Quick Tip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Cancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Cancel.Location = New System.Drawing.Point(637, 4)
        Me.Btn_Cancel.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(115, 37)
        Me.Btn_Cancel.TabIndex = 11
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'btn_Ok
        '
        Me.btn_Ok.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Ok.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btn_Ok.Location = New System.Drawing.Point(550, 4)
        Me.btn_Ok.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_Ok.Name = "btn_Ok"
        Me.btn_Ok.Size = New System.Drawing.Size(79, 37)
        Me.btn_Ok.TabIndex = 12
        Me.btn_Ok.Text = "OK"
        Me.btn_Ok.UseVisualStyleBackColor = True
        '
        'Btn_LoadDefaultSettings
        '
        Me.Btn_LoadDefaultSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.Btn_LoadDefaultSettings.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Btn_LoadDefaultSettings.Location = New System.Drawing.Point(4, 4)
        Me.Btn_LoadDefaultSettings.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_LoadDefaultSettings.Name = "Btn_LoadDefaultSettings"
        Me.Btn_LoadDefaultSettings.Size = New System.Drawing.Size(183, 37)
        Me.Btn_LoadDefaultSettings.TabIndex = 13
        Me.Btn_LoadDefaultSettings.Text = "Load Default Setting"
        Me.Btn_LoadDefaultSettings.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(4, 637)
        Me.Chk_SelectAll.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(85, 30)
        Me.Chk_SelectAll.TabIndex = 16
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Frm_AnalysisStatistics_Validate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1001, 724)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_AnalysisStatistics_Validate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Column Statistics"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TabStatistics.ResumeLayout(False)
        Me.NumericField.ResumeLayout(False)
        Me.NumericField.PerformLayout()
        Me.DateField.ResumeLayout(False)
        Me.DateField.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.CharacterField.ResumeLayout(False)
        Me.CharacterField.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
