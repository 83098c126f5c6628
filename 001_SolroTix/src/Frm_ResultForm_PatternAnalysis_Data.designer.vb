Partial Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ResultForm_PatternAnalysis_Data))
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblRecords = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblStat = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TabPage_Rule1 = New System.Windows.Forms.TabPage()
        Me.DataGridView1 = New SolroTix.MyDataGridView.MyDataGridView()
        Me.TabPage_Rule2 = New System.Windows.Forms.TabPage()
        Me.DataGridView2 = New SolroTix.MyDataGridView.MyDataGridView()
        Me.TabPage_Rule3 = New System.Windows.Forms.TabPage()
        Me.DataGridView3 = New SolroTix.MyDataGridView.MyDataGridView()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Export = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_Extract = New System.Windows.Forms.Button()
        Me.Btn_Sampling = New System.Windows.Forms.Button()
        Me.Btn_Excel_Chart = New System.Windows.Forms.Button()
        Me.TabPage_Rule4 = New System.Windows.Forms.TabPage()
        Me.DataGridView4 = New SolroTix.MyDataGridView.MyDataGridView()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.TabPage1_Rule5 = New System.Windows.Forms.TabPage()
        Me.DataGridView5 = New SolroTix.MyDataGridView.MyDataGridView()
        Me.Statistics = New System.Windows.Forms.TabPage()
        Me.DataGridView6 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Chart = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Cbo_LoadTab = New System.Windows.Forms.ComboBox()
        Me.GrpChart = New System.Windows.Forms.GroupBox()
        Me.CmdMagnify = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Funnel1 = New System.Windows.Forms.NumericUpDown()
        Me.Rotation = New System.Windows.Forms.NumericUpDown()
        Me.Inclination = New System.Windows.Forms.NumericUpDown()
        Me.lstDrawingStyle = New System.Windows.Forms.ComboBox()
        Me.LstDoughNutRadius = New System.Windows.Forms.ComboBox()
        Me.lstLabelStyle = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ChkRotate = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LabelYAxis = New System.Windows.Forms.Label()
        Me.LabelXAxis = New System.Windows.Forms.Label()
        Me.CboYAxis = New System.Windows.Forms.ComboBox()
        Me.CboXAxis = New System.Windows.Forms.ComboBox()
        Me.lstChartType = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1.SuspendLayout()
        Me.TabPage_Rule1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Rule2.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Rule3.SuspendLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabPage_Rule4.SuspendLayout()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1_Rule5.SuspendLayout()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Statistics.SuspendLayout()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Chart.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GrpChart.SuspendLayout()
        CType(Me.Funnel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Rotation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inclination, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(1160, 33)
        Me.TableLayoutPanel3.TabIndex = 8
        '
        'lblRecords
        '
        Me.lblRecords.Name = "lblRecords"
        Me.lblRecords.Size = New System.Drawing.Size(0, 17)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblRecords, Me.lblStat})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 613)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(1168, 22)
        Me.StatusStrip1.TabIndex = 7
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblStat
        '
        Me.lblStat.Name = "lblStat"
        Me.lblStat.Size = New System.Drawing.Size(0, 17)
        '
        'TabPage_Rule1
        '
        Me.TabPage_Rule1.AccessibleName = ""
        Me.TabPage_Rule1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_Rule1.Controls.Add(Me.DataGridView1)
        Me.TabPage_Rule1.Location = New System.Drawing.Point(4, 30)
        Me.TabPage_Rule1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage_Rule1.Name = "TabPage_Rule1"
        Me.TabPage_Rule1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage_Rule1.Size = New System.Drawing.Size(1152, 459)
        Me.TabPage_Rule1.TabIndex = 0
        Me.TabPage_Rule1.Text = "Quadrant 1"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(4, 4)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(1144, 451)
        Me.DataGridView1.TabIndex = 1
        Me.DataGridView1.VirtualMode = True
        '
        'TabPage_Rule2
        '
        Me.TabPage_Rule2.Controls.Add(Me.DataGridView2)
        Me.TabPage_Rule2.Location = New System.Drawing.Point(4, 30)
        Me.TabPage_Rule2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage_Rule2.Name = "TabPage_Rule2"
        Me.TabPage_Rule2.Size = New System.Drawing.Size(1152, 459)
        Me.TabPage_Rule2.TabIndex = 1
        Me.TabPage_Rule2.Text = "Quadrant 2"
        Me.TabPage_Rule2.UseVisualStyleBackColor = True
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.Size = New System.Drawing.Size(1152, 459)
        Me.DataGridView2.TabIndex = 0
        Me.DataGridView2.VirtualMode = True
        '
        'TabPage_Rule3
        '
        Me.TabPage_Rule3.Controls.Add(Me.DataGridView3)
        Me.TabPage_Rule3.Location = New System.Drawing.Point(4, 30)
        Me.TabPage_Rule3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage_Rule3.Name = "TabPage_Rule3"
        Me.TabPage_Rule3.Size = New System.Drawing.Size(1152, 460)
        Me.TabPage_Rule3.TabIndex = 2
        Me.TabPage_Rule3.Text = "Quadrant 3"
        Me.TabPage_Rule3.UseVisualStyleBackColor = True
        '
        'DataGridView3
        '
        Me.DataGridView3.AllowUserToAddRows = False
        Me.DataGridView3.AllowUserToDeleteRows = False
        Me.DataGridView3.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView3.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.ReadOnly = True
        Me.DataGridView3.Size = New System.Drawing.Size(1152, 460)
        Me.DataGridView3.TabIndex = 2
        Me.DataGridView3.VirtualMode = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Cancel.Location = New System.Drawing.Point(1023, 4)
        Me.Btn_Cancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(133, 44)
        Me.Btn_Cancel.TabIndex = 0
        Me.Btn_Cancel.Text = "Close"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Export
        '
        Me.Btn_Export.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Export.Location = New System.Drawing.Point(852, 4)
        Me.Btn_Export.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Export.Name = "Btn_Export"
        Me.Btn_Export.Size = New System.Drawing.Size(163, 44)
        Me.Btn_Export.TabIndex = 1
        Me.Btn_Export.Text = "View in Excel"
        Me.Btn_Export.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 101.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 104.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 116.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 171.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 141.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Cancel, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Export, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Extract, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Sampling, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Excel_Chart, 3, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(4, 546)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1160, 52)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'Btn_Extract
        '
        Me.Btn_Extract.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Btn_Extract.Location = New System.Drawing.Point(4, 4)
        Me.Btn_Extract.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Extract.Name = "Btn_Extract"
        Me.Btn_Extract.Size = New System.Drawing.Size(93, 44)
        Me.Btn_Extract.TabIndex = 3
        Me.Btn_Extract.Text = "Extract"
        Me.Btn_Extract.UseVisualStyleBackColor = True
        '
        'Btn_Sampling
        '
        Me.Btn_Sampling.Location = New System.Drawing.Point(105, 4)
        Me.Btn_Sampling.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Sampling.Name = "Btn_Sampling"
        Me.Btn_Sampling.Size = New System.Drawing.Size(96, 44)
        Me.Btn_Sampling.TabIndex = 4
        Me.Btn_Sampling.Text = "Sampling"
        Me.Btn_Sampling.UseVisualStyleBackColor = True
        '
        'Btn_Excel_Chart
        '
        Me.Btn_Excel_Chart.Location = New System.Drawing.Point(736, 4)
        Me.Btn_Excel_Chart.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Excel_Chart.Name = "Btn_Excel_Chart"
        Me.Btn_Excel_Chart.Size = New System.Drawing.Size(108, 44)
        Me.Btn_Excel_Chart.TabIndex = 5
        Me.Btn_Excel_Chart.Text = "Excel Chart"
        Me.Btn_Excel_Chart.UseVisualStyleBackColor = True
        '
        'TabPage_Rule4
        '
        Me.TabPage_Rule4.Controls.Add(Me.DataGridView4)
        Me.TabPage_Rule4.Location = New System.Drawing.Point(4, 30)
        Me.TabPage_Rule4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage_Rule4.Name = "TabPage_Rule4"
        Me.TabPage_Rule4.Size = New System.Drawing.Size(1152, 460)
        Me.TabPage_Rule4.TabIndex = 3
        Me.TabPage_Rule4.Text = "Quadrant 4"
        Me.TabPage_Rule4.UseVisualStyleBackColor = True
        '
        'DataGridView4
        '
        Me.DataGridView4.AllowUserToAddRows = False
        Me.DataGridView4.AllowUserToDeleteRows = False
        Me.DataGridView4.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView4.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.ReadOnly = True
        Me.DataGridView4.Size = New System.Drawing.Size(1152, 460)
        Me.DataGridView4.TabIndex = 3
        Me.DataGridView4.VirtualMode = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage_Rule1)
        Me.TabControl1.Controls.Add(Me.TabPage_Rule2)
        Me.TabControl1.Controls.Add(Me.TabPage_Rule3)
        Me.TabControl1.Controls.Add(Me.TabPage_Rule4)
        Me.TabControl1.Controls.Add(Me.TabPage1_Rule5)
        Me.TabControl1.Controls.Add(Me.Statistics)
        Me.TabControl1.Controls.Add(Me.Chart)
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
        Me.TabControl1.DisplayStyleProvider.Radius = 35
        Me.TabControl1.DisplayStyleProvider.ShowTabCloser = False
        Me.TabControl1.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.TabControl1.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(4, 45)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1160, 493)
        Me.TabControl1.TabIndex = 6
        '
        'TabPage1_Rule5
        '
        Me.TabPage1_Rule5.Controls.Add(Me.DataGridView5)
        Me.TabPage1_Rule5.Location = New System.Drawing.Point(4, 30)
        Me.TabPage1_Rule5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage1_Rule5.Name = "TabPage1_Rule5"
        Me.TabPage1_Rule5.Size = New System.Drawing.Size(1152, 460)
        Me.TabPage1_Rule5.TabIndex = 4
        Me.TabPage1_Rule5.Text = "All"
        Me.TabPage1_Rule5.UseVisualStyleBackColor = True
        '
        'DataGridView5
        '
        Me.DataGridView5.AllowUserToAddRows = False
        Me.DataGridView5.AllowUserToDeleteRows = False
        Me.DataGridView5.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView5.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DataGridView5.Name = "DataGridView5"
        Me.DataGridView5.ReadOnly = True
        Me.DataGridView5.Size = New System.Drawing.Size(1152, 460)
        Me.DataGridView5.TabIndex = 4
        Me.DataGridView5.VirtualMode = True
        '
        'Statistics
        '
        Me.Statistics.Controls.Add(Me.DataGridView6)
        Me.Statistics.Location = New System.Drawing.Point(4, 30)
        Me.Statistics.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Statistics.Name = "Statistics"
        Me.Statistics.Size = New System.Drawing.Size(1152, 460)
        Me.Statistics.TabIndex = 6
        Me.Statistics.Text = "Statistics"
        Me.Statistics.UseVisualStyleBackColor = True
        '
        'DataGridView6
        '
        Me.DataGridView6.AllowUserToAddRows = False
        Me.DataGridView6.AllowUserToDeleteRows = False
        Me.DataGridView6.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DataGridView6.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView6.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column4, Me.Column3, Me.Column5})
        Me.DataGridView6.Location = New System.Drawing.Point(36, 25)
        Me.DataGridView6.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DataGridView6.Name = "DataGridView6"
        Me.DataGridView6.ReadOnly = True
        Me.DataGridView6.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView6.Size = New System.Drawing.Size(1072, 396)
        Me.DataGridView6.TabIndex = 0
        '
        'Column1
        '
        Me.Column1.HeaderText = "Rule"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'Column2
        '
        Me.Column2.HeaderText = "Count"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        '
        'Column4
        '
        Me.Column4.HeaderText = "Perc_Count"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        '
        'Column3
        '
        Me.Column3.HeaderText = "Sum_PrimaryFld"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'Column5
        '
        Me.Column5.HeaderText = "Perc_PrimaryFld"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        '
        'Chart
        '
        Me.Chart.Controls.Add(Me.SplitContainer1)
        Me.Chart.Location = New System.Drawing.Point(4, 30)
        Me.Chart.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chart.Name = "Chart"
        Me.Chart.Size = New System.Drawing.Size(1152, 460)
        Me.Chart.TabIndex = 5
        Me.Chart.Text = "Chart"
        Me.Chart.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Cbo_LoadTab)
        Me.SplitContainer1.Panel1.Controls.Add(Me.GrpChart)
        Me.SplitContainer1.Panel1.Controls.Add(Me.LabelYAxis)
        Me.SplitContainer1.Panel1.Controls.Add(Me.LabelXAxis)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CboYAxis)
        Me.SplitContainer1.Panel1.Controls.Add(Me.CboXAxis)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstChartType)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1152, 460)
        Me.SplitContainer1.SplitterDistance = 383
        Me.SplitContainer1.SplitterWidth = 5
        Me.SplitContainer1.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(35, 31)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 17)
        Me.Label6.TabIndex = 94
        Me.Label6.Text = "Select Tab :"
        '
        'Cbo_LoadTab
        '
        Me.Cbo_LoadTab.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_LoadTab.FormattingEnabled = True
        Me.Cbo_LoadTab.Location = New System.Drawing.Point(171, 22)
        Me.Cbo_LoadTab.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Cbo_LoadTab.Name = "Cbo_LoadTab"
        Me.Cbo_LoadTab.Size = New System.Drawing.Size(164, 24)
        Me.Cbo_LoadTab.TabIndex = 93
        '
        'GrpChart
        '
        Me.GrpChart.Controls.Add(Me.CmdMagnify)
        Me.GrpChart.Controls.Add(Me.Button2)
        Me.GrpChart.Controls.Add(Me.Button1)
        Me.GrpChart.Controls.Add(Me.Funnel1)
        Me.GrpChart.Controls.Add(Me.Rotation)
        Me.GrpChart.Controls.Add(Me.Inclination)
        Me.GrpChart.Controls.Add(Me.lstDrawingStyle)
        Me.GrpChart.Controls.Add(Me.LstDoughNutRadius)
        Me.GrpChart.Controls.Add(Me.lstLabelStyle)
        Me.GrpChart.Controls.Add(Me.Label4)
        Me.GrpChart.Controls.Add(Me.Label3)
        Me.GrpChart.Controls.Add(Me.Label2)
        Me.GrpChart.Controls.Add(Me.ChkRotate)
        Me.GrpChart.Controls.Add(Me.Label5)
        Me.GrpChart.Location = New System.Drawing.Point(4, 160)
        Me.GrpChart.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpChart.Name = "GrpChart"
        Me.GrpChart.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpChart.Size = New System.Drawing.Size(375, 292)
        Me.GrpChart.TabIndex = 92
        Me.GrpChart.TabStop = False
        '
        'CmdMagnify
        '
        Me.CmdMagnify.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CmdMagnify.Location = New System.Drawing.Point(143, 182)
        Me.CmdMagnify.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CmdMagnify.Name = "CmdMagnify"
        Me.CmdMagnify.Size = New System.Drawing.Size(165, 28)
        Me.CmdMagnify.TabIndex = 61
        Me.CmdMagnify.Text = "Magnify Chart"
        Me.CmdMagnify.UseVisualStyleBackColor = True
        Me.CmdMagnify.Visible = False
        '
        'Button2
        '
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button2.Location = New System.Drawing.Point(143, 251)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(165, 28)
        Me.Button2.TabIndex = 59
        Me.Button2.Text = "Copy Chart"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(143, 218)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(165, 28)
        Me.Button1.TabIndex = 58
        Me.Button1.Text = "Save Chart"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Funnel1
        '
        Me.Funnel1.Location = New System.Drawing.Point(143, 100)
        Me.Funnel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Funnel1.Name = "Funnel1"
        Me.Funnel1.Size = New System.Drawing.Size(75, 22)
        Me.Funnel1.TabIndex = 0
        '
        'Rotation
        '
        Me.Rotation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Rotation.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.Rotation.Location = New System.Drawing.Point(143, 64)
        Me.Rotation.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rotation.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.Rotation.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.Rotation.Name = "Rotation"
        Me.Rotation.Size = New System.Drawing.Size(75, 22)
        Me.Rotation.TabIndex = 57
        Me.Rotation.Value = New Decimal(New Integer() {15, 0, 0, 0})
        Me.Rotation.Visible = False
        '
        'Inclination
        '
        Me.Inclination.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Inclination.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.Inclination.Location = New System.Drawing.Point(143, 30)
        Me.Inclination.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Inclination.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.Inclination.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.Inclination.Name = "Inclination"
        Me.Inclination.Size = New System.Drawing.Size(75, 22)
        Me.Inclination.TabIndex = 56
        Me.Inclination.Value = New Decimal(New Integer() {15, 0, 0, 0})
        Me.Inclination.Visible = False
        '
        'lstDrawingStyle
        '
        Me.lstDrawingStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstDrawingStyle.FormattingEnabled = True
        Me.lstDrawingStyle.Location = New System.Drawing.Point(143, 132)
        Me.lstDrawingStyle.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lstDrawingStyle.Name = "lstDrawingStyle"
        Me.lstDrawingStyle.Size = New System.Drawing.Size(164, 24)
        Me.lstDrawingStyle.TabIndex = 48
        Me.lstDrawingStyle.Visible = False
        '
        'LstDoughNutRadius
        '
        Me.LstDoughNutRadius.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LstDoughNutRadius.FormattingEnabled = True
        Me.LstDoughNutRadius.Items.AddRange(New Object() {"20", "30", "40", "50", "60", "70", "80"})
        Me.LstDoughNutRadius.Location = New System.Drawing.Point(143, 64)
        Me.LstDoughNutRadius.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LstDoughNutRadius.Name = "LstDoughNutRadius"
        Me.LstDoughNutRadius.Size = New System.Drawing.Size(164, 24)
        Me.LstDoughNutRadius.TabIndex = 47
        Me.LstDoughNutRadius.Visible = False
        '
        'lstLabelStyle
        '
        Me.lstLabelStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstLabelStyle.FormattingEnabled = True
        Me.lstLabelStyle.Location = New System.Drawing.Point(143, 30)
        Me.lstLabelStyle.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lstLabelStyle.Name = "lstLabelStyle"
        Me.lstLabelStyle.Size = New System.Drawing.Size(164, 24)
        Me.lstLabelStyle.TabIndex = 45
        Me.lstLabelStyle.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(12, 103)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 17)
        Me.Label4.TabIndex = 39
        Me.Label4.Text = "Label4"
        Me.Label4.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(12, 66)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 17)
        Me.Label3.TabIndex = 46
        Me.Label3.Text = "Label3"
        Me.Label3.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(12, 33)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 17)
        Me.Label2.TabIndex = 38
        Me.Label2.Text = "Label2"
        Me.Label2.Visible = False
        '
        'ChkRotate
        '
        Me.ChkRotate.AutoSize = True
        Me.ChkRotate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ChkRotate.Location = New System.Drawing.Point(143, 102)
        Me.ChkRotate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ChkRotate.Name = "ChkRotate"
        Me.ChkRotate.Size = New System.Drawing.Size(18, 17)
        Me.ChkRotate.TabIndex = 50
        Me.ChkRotate.UseVisualStyleBackColor = True
        Me.ChkRotate.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(12, 142)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 17)
        Me.Label5.TabIndex = 42
        Me.Label5.Text = "Label5"
        Me.Label5.Visible = False
        '
        'LabelYAxis
        '
        Me.LabelYAxis.AutoSize = True
        Me.LabelYAxis.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LabelYAxis.Location = New System.Drawing.Point(35, 92)
        Me.LabelYAxis.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelYAxis.Name = "LabelYAxis"
        Me.LabelYAxis.Size = New System.Drawing.Size(46, 17)
        Me.LabelYAxis.TabIndex = 91
        Me.LabelYAxis.Text = "Y Axis"
        '
        'LabelXAxis
        '
        Me.LabelXAxis.AutoSize = True
        Me.LabelXAxis.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LabelXAxis.Location = New System.Drawing.Point(35, 59)
        Me.LabelXAxis.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelXAxis.Name = "LabelXAxis"
        Me.LabelXAxis.Size = New System.Drawing.Size(53, 17)
        Me.LabelXAxis.TabIndex = 90
        Me.LabelXAxis.Text = "X Axsis"
        '
        'CboYAxis
        '
        Me.CboYAxis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboYAxis.FormattingEnabled = True
        Me.CboYAxis.Location = New System.Drawing.Point(171, 89)
        Me.CboYAxis.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CboYAxis.Name = "CboYAxis"
        Me.CboYAxis.Size = New System.Drawing.Size(164, 24)
        Me.CboYAxis.TabIndex = 89
        '
        'CboXAxis
        '
        Me.CboXAxis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboXAxis.FormattingEnabled = True
        Me.CboXAxis.Location = New System.Drawing.Point(171, 55)
        Me.CboXAxis.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CboXAxis.Name = "CboXAxis"
        Me.CboXAxis.Size = New System.Drawing.Size(164, 24)
        Me.CboXAxis.TabIndex = 88
        '
        'lstChartType
        '
        Me.lstChartType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstChartType.FormattingEnabled = True
        Me.lstChartType.Items.AddRange(New Object() {"Bar", "Funnel", "Cylinder", "Point", "Bubble", "Line", "Spline", "Area", "SplineArea", "Pie", "Doughnut", "Polar", "Radar", "Pyramid", "Range", "SplineRange", "StepLine", "FastLine", "Column"})
        Me.lstChartType.Location = New System.Drawing.Point(171, 119)
        Me.lstChartType.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lstChartType.Name = "lstChartType"
        Me.lstChartType.Size = New System.Drawing.Size(164, 24)
        Me.lstChartType.TabIndex = 87
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(35, 123)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 17)
        Me.Label1.TabIndex = 86
        Me.Label1.Text = "Chart &Type:"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.StatusStrip1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1168, 635)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'Frm_ResultForm_PatternAnalysis_Data
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1168, 635)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "Frm_ResultForm_PatternAnalysis_Data"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Quadrants Result"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabPage_Rule1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Rule2.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Rule3.ResumeLayout(False)
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TabPage_Rule4.ResumeLayout(False)
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1_Rule5.ResumeLayout(False)
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Statistics.ResumeLayout(False)
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Chart.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.GrpChart.ResumeLayout(False)
        Me.GrpChart.PerformLayout()
        CType(Me.Funnel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Rotation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inclination, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
