Partial Class Frm_Analysis_Pattern_Result
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Analysis_Pattern_Result))
        TableLayoutPanel1 = New TableLayoutPanel()
        TabControl1 = New System.Windows.Forms.CustomTabControl()
        TabPage_Rule1 = New System.Windows.Forms.TabPage()
        DataGridView1 = New SolroTix.MyDataGridView.MyDataGridView()
        TabPage_Rule2 = New System.Windows.Forms.TabPage
        DataGridView2 = New SolroTix.MyDataGridView.MyDataGridView
        TabPage_Rule3 = New System.Windows.Forms.TabPage()
        DataGridView3 = New SolroTix.MyDataGridView.MyDataGridView
        TabPage_Rule4 = New System.Windows.Forms.TabPage()
        DataGridView4 = New SolroTix.MyDataGridView.MyDataGridView
        TabPage_Rule5 = New System.Windows.Forms.TabPage()
        DataGridView5 = New SolroTix.MyDataGridView.MyDataGridView
        TabPage_Rule6 = New System.Windows.Forms.TabPage()
        DataGridView6 = New SolroTix.MyDataGridView.MyDataGridView
        TabPage_Rule7 = New System.Windows.Forms.TabPage()
        DataGridView7 = New SolroTix.MyDataGridView.MyDataGridView
        TabPage_Rule8 = New System.Windows.Forms.TabPage()
        DataGridView8 = New SolroTix.MyDataGridView.MyDataGridView
        TabPage_Rule9 = New System.Windows.Forms.TabPage()
        DataGridView9 = New SolroTix.MyDataGridView.MyDataGridView
        TabPage_Rule10 = New System.Windows.Forms.TabPage()
        DataGridView10 = New SolroTix.MyDataGridView.MyDataGridView
        TabPage1 = New System.Windows.Forms.TabPage()
        DataGridView11 = New System.Windows.Forms.DataGridView()
        Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Chart = New System.Windows.Forms.TabPage()
        SplitContainer1 = New SplitContainer()
        GrpChart = New GroupBox()
        CmdMagnify = New Button()
        Button2 = New Button()
        Button1 = New Button()
        Funnel1 = New NumericUpDown()
        Rotation = New NumericUpDown()
        Inclination = New NumericUpDown()
        lstDrawingStyle = New ComboBox()
        LstDoughNutRadius = New ComboBox()
        lstLabelStyle = New ComboBox()
        Label4 = New Label()
        Label3 = New Label()
        Label2 = New Label()
        ChkRotate = New CheckBox()
        Label5 = New Label()
        LabelYAxis = New Label()
        LabelXAxis = New Label()
        CboYAxis = New ComboBox()
        CboXAxis = New ComboBox()
        lstChartType = New ComboBox()
        Label1 = New Label()
        TableLayoutPanel2 = New TableLayoutPanel()
        Btn_Sampling = New Button()
        Btn_Cancel = New Button()
        Btn_Export = New Button()
        Btn_Extract = New Button()
        Btn_Excel_Chart = New Button()
        StatusStrip1 = New StatusStrip()
        lblRecords = New ToolStripStatusLabel()
        lblStat = New ToolStripStatusLabel()
        TableLayoutPanel3 = New TableLayoutPanel()
        Lbl_Parato1 = New Label()
        Timer1 = New Timer(components)
        Timer2 = New Timer(components)
        TableLayoutPanel1.SuspendLayout()
        TabControl1.SuspendLayout()
        TabPage_Rule1.SuspendLayout()
        CType(DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        TabPage_Rule2.SuspendLayout()
        CType(DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        TabPage_Rule3.SuspendLayout()
        CType(DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        TabPage_Rule4.SuspendLayout()
        CType(DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        TabPage_Rule5.SuspendLayout()
        CType(DataGridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        TabPage_Rule6.SuspendLayout()
        CType(DataGridView6, System.ComponentModel.ISupportInitialize).BeginInit()
        TabPage_Rule7.SuspendLayout()
        CType(DataGridView7, System.ComponentModel.ISupportInitialize).BeginInit()
        TabPage_Rule8.SuspendLayout()
        CType(DataGridView8, System.ComponentModel.ISupportInitialize).BeginInit()
        TabPage_Rule9.SuspendLayout()
        CType(DataGridView9, System.ComponentModel.ISupportInitialize).BeginInit()
        TabPage_Rule10.SuspendLayout()
        CType(DataGridView10, System.ComponentModel.ISupportInitialize).BeginInit()
        TabPage1.SuspendLayout()
        CType(DataGridView11, System.ComponentModel.ISupportInitialize).BeginInit()
        Chart.SuspendLayout()
        CType(SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        SplitContainer1.Panel1.SuspendLayout()
        SplitContainer1.SuspendLayout()
        GrpChart.SuspendLayout()
        CType(Funnel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Rotation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Inclination, System.ComponentModel.ISupportInitialize).BeginInit()
        TableLayoutPanel2.SuspendLayout()
        StatusStrip1.SuspendLayout()
        TableLayoutPanel3.SuspendLayout()
        SuspendLayout()
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.ColumnCount = 1
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.Controls.Add(TabControl1, 0, 1)
        TableLayoutPanel1.Controls.Add(TableLayoutPanel2, 0, 2)
        TableLayoutPanel1.Controls.Add(StatusStrip1, 0, 3)
        TableLayoutPanel1.Controls.Add(TableLayoutPanel3, 0, 0)
        TableLayoutPanel1.Dock = DockStyle.Fill
        TableLayoutPanel1.Location = New Point(0, 0)
        TableLayoutPanel1.Margin = New Padding(4, 4, 4, 4)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 4
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 41F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 60F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 33F))
        TableLayoutPanel1.Size = New Size(1168, 635)
        TableLayoutPanel1.TabIndex = 6
        ' 
        ' TabControl1
        ' 
        TabControl1.Controls.Add(TabPage_Rule1)
        TabControl1.Controls.Add(TabPage_Rule2)
        TabControl1.Controls.Add(TabPage_Rule3)
        TabControl1.Controls.Add(TabPage_Rule4)
        TabControl1.Controls.Add(TabPage_Rule5)
        TabControl1.Controls.Add(TabPage_Rule6)
        TabControl1.Controls.Add(TabPage_Rule7)
        TabControl1.Controls.Add(TabPage_Rule8)
        TabControl1.Controls.Add(TabPage_Rule9)
        TabControl1.Controls.Add(TabPage_Rule10)
        TabControl1.Controls.Add(TabPage1)
        TabControl1.Controls.Add(Chart)
        TabControl1.DisplayStyle = TabStyle.Chrome
        TabControl1.DisplayStyleProvider.BorderColor = SystemColors.ControlDark
        TabControl1.DisplayStyleProvider.BorderColorHot = SystemColors.ControlDark
        TabControl1.DisplayStyleProvider.BorderColorSelected = Color.FromArgb(CByte(127), CByte(157), CByte(185))
        TabControl1.DisplayStyleProvider.CloserColor = Color.DarkGray
        TabControl1.DisplayStyleProvider.CloserColorActive = Color.White
        TabControl1.DisplayStyleProvider.FocusTrack = False
        TabControl1.DisplayStyleProvider.HotTrack = True
        TabControl1.DisplayStyleProvider.ImageAlign = ContentAlignment.MiddleLeft
        TabControl1.DisplayStyleProvider.Opacity = 1F
        TabControl1.DisplayStyleProvider.Overlap = 16
        TabControl1.DisplayStyleProvider.Padding = New Point(7, 5)
        TabControl1.DisplayStyleProvider.Radius = 35
        TabControl1.DisplayStyleProvider.ShowTabCloser = False
        TabControl1.DisplayStyleProvider.TextColor = SystemColors.ControlText
        TabControl1.DisplayStyleProvider.TextColorDisabled = SystemColors.ControlDark
        TabControl1.DisplayStyleProvider.TextColorSelected = SystemColors.ControlText
        TabControl1.Dock = DockStyle.Fill
        TabControl1.HotTrack = True
        TabControl1.Location = New Point(4, 45)
        TabControl1.Margin = New Padding(4, 4, 4, 4)
        TabControl1.Name = "TabControl1"
        TabControl1.SelectedIndex = 0
        TabControl1.Size = New Size(1160, 493)
        TabControl1.TabIndex = 6
        ' 
        ' TabPage_Rule1
        ' 
        TabPage_Rule1.AccessibleName = ""
        TabPage_Rule1.BackColor = SystemColors.Control
        TabPage_Rule1.Controls.Add(DataGridView1)
        TabPage_Rule1.Location = New Point(4, 30)
        TabPage_Rule1.Margin = New Padding(4, 4, 4, 4)
        TabPage_Rule1.Name = "TabPage_Rule1"
        TabPage_Rule1.Padding = New Padding(4, 4, 4, 4)
        TabPage_Rule1.Size = New Size(1152, 459)
        TabPage_Rule1.TabIndex = 0
        TabPage_Rule1.Text = "Pattern-1"
        ' 
        ' DataGridView1
        ' 
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.AllowUserToDeleteRows = False
        DataGridView1.BackgroundColor = Color.White
        DataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView1.Dock = DockStyle.Fill
        DataGridView1.Location = New Point(4, 4)
        DataGridView1.Margin = New Padding(4, 4, 4, 4)
        DataGridView1.Name = "DataGridView1"
        DataGridView1.ReadOnly = True
        DataGridView1.Size = New Size(1144, 451)
        DataGridView1.TabIndex = 1
        DataGridView1.VirtualMode = True
        ' 
        ' TabPage_Rule2
        ' 
        TabPage_Rule2.Controls.Add(DataGridView2)
        TabPage_Rule2.Location = New Point(4, 30)
        TabPage_Rule2.Margin = New Padding(4, 4, 4, 4)
        TabPage_Rule2.Name = "TabPage_Rule2"
        TabPage_Rule2.Size = New Size(1152, 459)
        TabPage_Rule2.TabIndex = 1
        TabPage_Rule2.Text = "Pattern-2"
        TabPage_Rule2.UseVisualStyleBackColor = True
        ' 
        ' DataGridView2
        ' 
        DataGridView2.AllowUserToAddRows = False
        DataGridView2.AllowUserToDeleteRows = False
        DataGridView2.BackgroundColor = Color.White
        DataGridView2.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView2.Dock = DockStyle.Fill
        DataGridView2.Location = New Point(0, 0)
        DataGridView2.Margin = New Padding(4, 4, 4, 4)
        DataGridView2.Name = "DataGridView2"
        DataGridView2.ReadOnly = True
        DataGridView2.Size = New Size(1152, 459)
        DataGridView2.TabIndex = 0
        DataGridView2.VirtualMode = True
        ' 
        ' TabPage_Rule3
        ' 
        TabPage_Rule3.Controls.Add(DataGridView3)
        TabPage_Rule3.Location = New Point(4, 30)
        TabPage_Rule3.Margin = New Padding(4, 4, 4, 4)
        TabPage_Rule3.Name = "TabPage_Rule3"
        TabPage_Rule3.Size = New Size(1152, 459)
        TabPage_Rule3.TabIndex = 2
        TabPage_Rule3.Text = "Pattern-3"
        TabPage_Rule3.UseVisualStyleBackColor = True
        ' 
        ' DataGridView3
        ' 
        DataGridView3.AllowUserToAddRows = False
        DataGridView3.AllowUserToDeleteRows = False
        DataGridView3.BackgroundColor = Color.White
        DataGridView3.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView3.Dock = DockStyle.Fill
        DataGridView3.Location = New Point(0, 0)
        DataGridView3.Margin = New Padding(4, 4, 4, 4)
        DataGridView3.Name = "DataGridView3"
        DataGridView3.ReadOnly = True
        DataGridView3.Size = New Size(1152, 459)
        DataGridView3.TabIndex = 2
        DataGridView3.VirtualMode = True
        ' 
        ' TabPage_Rule4
        ' 
        TabPage_Rule4.Controls.Add(DataGridView4)
        TabPage_Rule4.Location = New Point(4, 30)
        TabPage_Rule4.Margin = New Padding(4, 4, 4, 4)
        TabPage_Rule4.Name = "TabPage_Rule4"
        TabPage_Rule4.Size = New Size(1152, 460)
        TabPage_Rule4.TabIndex = 3
        TabPage_Rule4.Text = "Pattern-4"
        TabPage_Rule4.UseVisualStyleBackColor = True
        ' 
        ' DataGridView4
        ' 
        DataGridView4.AllowUserToAddRows = False
        DataGridView4.AllowUserToDeleteRows = False
        DataGridView4.BackgroundColor = Color.White
        DataGridView4.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView4.Dock = DockStyle.Fill
        DataGridView4.Location = New Point(0, 0)
        DataGridView4.Margin = New Padding(4, 4, 4, 4)
        DataGridView4.Name = "DataGridView4"
        DataGridView4.ReadOnly = True
        DataGridView4.Size = New Size(1152, 460)
        DataGridView4.TabIndex = 3
        DataGridView4.VirtualMode = True
        ' 
        ' TabPage_Rule5
        ' 
        TabPage_Rule5.Controls.Add(DataGridView5)
        TabPage_Rule5.Location = New Point(4, 30)
        TabPage_Rule5.Margin = New Padding(4, 4, 4, 4)
        TabPage_Rule5.Name = "TabPage_Rule5"
        TabPage_Rule5.Size = New Size(1152, 460)
        TabPage_Rule5.TabIndex = 4
        TabPage_Rule5.Text = "Pattern-5"
        TabPage_Rule5.UseVisualStyleBackColor = True
        ' 
        ' DataGridView5
        ' 
        DataGridView5.AllowUserToAddRows = False
        DataGridView5.AllowUserToDeleteRows = False
        DataGridView5.BackgroundColor = Color.White
        DataGridView5.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView5.Dock = DockStyle.Fill
        DataGridView5.Location = New Point(0, 0)
        DataGridView5.Margin = New Padding(4, 4, 4, 4)
        DataGridView5.Name = "DataGridView5"
        DataGridView5.ReadOnly = True
        DataGridView5.Size = New Size(1152, 460)
        DataGridView5.TabIndex = 4
        DataGridView5.VirtualMode = True
        ' 
        ' TabPage_Rule6
        ' 
        TabPage_Rule6.Controls.Add(DataGridView6)
        TabPage_Rule6.Location = New Point(4, 30)
        TabPage_Rule6.Margin = New Padding(4, 4, 4, 4)
        TabPage_Rule6.Name = "TabPage_Rule6"
        TabPage_Rule6.Size = New Size(1152, 460)
        TabPage_Rule6.TabIndex = 5
        TabPage_Rule6.Text = "Pattern-6"
        TabPage_Rule6.UseVisualStyleBackColor = True
        ' 
        ' DataGridView6
        ' 
        DataGridView6.AllowUserToAddRows = False
        DataGridView6.AllowUserToDeleteRows = False
        DataGridView6.BackgroundColor = Color.White
        DataGridView6.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView6.Dock = DockStyle.Fill
        DataGridView6.Location = New Point(0, 0)
        DataGridView6.Margin = New Padding(4, 4, 4, 4)
        DataGridView6.Name = "DataGridView6"
        DataGridView6.ReadOnly = True
        DataGridView6.Size = New Size(1152, 460)
        DataGridView6.TabIndex = 5
        DataGridView6.VirtualMode = True
        ' 
        ' TabPage_Rule7
        ' 
        TabPage_Rule7.Controls.Add(DataGridView7)
        TabPage_Rule7.Location = New Point(4, 30)
        TabPage_Rule7.Margin = New Padding(4, 4, 4, 4)
        TabPage_Rule7.Name = "TabPage_Rule7"
        TabPage_Rule7.Size = New Size(1152, 460)
        TabPage_Rule7.TabIndex = 6
        TabPage_Rule7.Text = "Pattern-7"
        TabPage_Rule7.UseVisualStyleBackColor = True
        ' 
        ' DataGridView7
        ' 
        DataGridView7.AllowUserToAddRows = False
        DataGridView7.AllowUserToDeleteRows = False
        DataGridView7.BackgroundColor = Color.White
        DataGridView7.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView7.Dock = DockStyle.Fill
        DataGridView7.Location = New Point(0, 0)
        DataGridView7.Margin = New Padding(4, 4, 4, 4)
        DataGridView7.Name = "DataGridView7"
        DataGridView7.ReadOnly = True
        DataGridView7.Size = New Size(1152, 460)
        DataGridView7.TabIndex = 5
        DataGridView7.VirtualMode = True
        ' 
        ' TabPage_Rule8
        ' 
        TabPage_Rule8.Controls.Add(DataGridView8)
        TabPage_Rule8.Location = New Point(4, 30)
        TabPage_Rule8.Margin = New Padding(4, 4, 4, 4)
        TabPage_Rule8.Name = "TabPage_Rule8"
        TabPage_Rule8.Size = New Size(1152, 460)
        TabPage_Rule8.TabIndex = 7
        TabPage_Rule8.Text = "Pattern-8"
        TabPage_Rule8.UseVisualStyleBackColor = True
        ' 
        ' DataGridView8
        ' 
        DataGridView8.AllowUserToAddRows = False
        DataGridView8.AllowUserToDeleteRows = False
        DataGridView8.BackgroundColor = Color.White
        DataGridView8.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView8.Dock = DockStyle.Fill
        DataGridView8.Location = New Point(0, 0)
        DataGridView8.Margin = New Padding(4, 4, 4, 4)
        DataGridView8.Name = "DataGridView8"
        DataGridView8.ReadOnly = True
        DataGridView8.Size = New Size(1152, 460)
        DataGridView8.TabIndex = 5
        DataGridView8.VirtualMode = True
        ' 
        ' TabPage_Rule9
        ' 
        TabPage_Rule9.Controls.Add(DataGridView9)
        TabPage_Rule9.Location = New Point(4, 30)
        TabPage_Rule9.Margin = New Padding(4, 4, 4, 4)
        TabPage_Rule9.Name = "TabPage_Rule9"
        TabPage_Rule9.Size = New Size(1152, 460)
        TabPage_Rule9.TabIndex = 8
        TabPage_Rule9.Text = "Pattern-9"
        TabPage_Rule9.UseVisualStyleBackColor = True
        ' 
        ' DataGridView9
        ' 
        DataGridView9.AllowUserToAddRows = False
        DataGridView9.AllowUserToDeleteRows = False
        DataGridView9.BackgroundColor = Color.White
        DataGridView9.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView9.Dock = DockStyle.Fill
        DataGridView9.Location = New Point(0, 0)
        DataGridView9.Margin = New Padding(4, 4, 4, 4)
        DataGridView9.Name = "DataGridView9"
        DataGridView9.ReadOnly = True
        DataGridView9.Size = New Size(1152, 460)
        DataGridView9.TabIndex = 5
        DataGridView9.VirtualMode = True
        ' 
        ' TabPage_Rule10
        ' 
        TabPage_Rule10.Controls.Add(DataGridView10)
        TabPage_Rule10.Location = New Point(4, 30)
        TabPage_Rule10.Margin = New Padding(4, 4, 4, 4)
        TabPage_Rule10.Name = "TabPage_Rule10"
        TabPage_Rule10.Size = New Size(1152, 460)
        TabPage_Rule10.TabIndex = 9
        TabPage_Rule10.Text = "All"
        TabPage_Rule10.UseVisualStyleBackColor = True
        ' 
        ' DataGridView10
        ' 
        DataGridView10.AllowUserToAddRows = False
        DataGridView10.AllowUserToDeleteRows = False
        DataGridView10.BackgroundColor = Color.White
        DataGridView10.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView10.Dock = DockStyle.Fill
        DataGridView10.Location = New Point(0, 0)
        DataGridView10.Margin = New Padding(4, 4, 4, 4)
        DataGridView10.Name = "DataGridView10"
        DataGridView10.ReadOnly = True
        DataGridView10.Size = New Size(1152, 460)
        DataGridView10.TabIndex = 5
        DataGridView10.VirtualMode = True
        ' 
        ' TabPage1
        ' 
        TabPage1.Controls.Add(DataGridView11)
        TabPage1.Location = New Point(4, 30)
        TabPage1.Margin = New Padding(4, 4, 4, 4)
        TabPage1.Name = "TabPage1"
        TabPage1.Size = New Size(1152, 460)
        TabPage1.TabIndex = 11
        TabPage1.Text = "Statistics"
        TabPage1.UseVisualStyleBackColor = True
        ' 
        ' DataGridView11
        ' 
        DataGridView11.BackgroundColor = SystemColors.Control
        DataGridView11.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView11.Columns.AddRange(New DataGridViewColumn() {Column1, Column2, Column3, Column4, Column5})
        DataGridView11.Location = New Point(36, 27)
        DataGridView11.Margin = New Padding(4, 4, 4, 4)
        DataGridView11.Name = "DataGridView11"
        DataGridView11.Size = New Size(1072, 405)
        DataGridView11.TabIndex = 0
        ' 
        ' Column1
        ' 
        Column1.HeaderText = "Rule"
        Column1.Name = "Column1"
        ' 
        ' Column2
        ' 
        Column2.HeaderText = "Count"
        Column2.Name = "Column2"
        ' 
        ' Column3
        ' 
        Column3.HeaderText = "Perc_Count"
        Column3.Name = "Column3"
        ' 
        ' Column4
        ' 
        Column4.HeaderText = "Sum_PrimaryFld"
        Column4.Name = "Column4"
        ' 
        ' Column5
        ' 
        Column5.HeaderText = "Perc_PrimaryFld"
        Column5.Name = "Column5"
        ' 
        ' Chart
        ' 
        Chart.Controls.Add(SplitContainer1)
        Chart.Location = New Point(4, 30)
        Chart.Margin = New Padding(4, 4, 4, 4)
        Chart.Name = "Chart"
        Chart.Size = New Size(1152, 460)
        Chart.TabIndex = 10
        Chart.Text = "Chart"
        Chart.UseVisualStyleBackColor = True
        ' 
        ' SplitContainer1
        ' 
        SplitContainer1.Dock = DockStyle.Fill
        SplitContainer1.Location = New Point(0, 0)
        SplitContainer1.Margin = New Padding(4, 4, 4, 4)
        SplitContainer1.Name = "SplitContainer1"
        ' 
        ' SplitContainer1.Panel1
        ' 
        SplitContainer1.Panel1.Controls.Add(GrpChart)
        SplitContainer1.Panel1.Controls.Add(LabelYAxis)
        SplitContainer1.Panel1.Controls.Add(LabelXAxis)
        SplitContainer1.Panel1.Controls.Add(CboYAxis)
        SplitContainer1.Panel1.Controls.Add(CboXAxis)
        SplitContainer1.Panel1.Controls.Add(lstChartType)
        SplitContainer1.Panel1.Controls.Add(Label1)
        SplitContainer1.Size = New Size(1152, 460)
        SplitContainer1.SplitterDistance = 383
        SplitContainer1.SplitterWidth = 5
        SplitContainer1.TabIndex = 0
        ' 
        ' GrpChart
        ' 
        GrpChart.Controls.Add(CmdMagnify)
        GrpChart.Controls.Add(Button2)
        GrpChart.Controls.Add(Button1)
        GrpChart.Controls.Add(Funnel1)
        GrpChart.Controls.Add(Rotation)
        GrpChart.Controls.Add(Inclination)
        GrpChart.Controls.Add(lstDrawingStyle)
        GrpChart.Controls.Add(LstDoughNutRadius)
        GrpChart.Controls.Add(lstLabelStyle)
        GrpChart.Controls.Add(Label4)
        GrpChart.Controls.Add(Label3)
        GrpChart.Controls.Add(Label2)
        GrpChart.Controls.Add(ChkRotate)
        GrpChart.Controls.Add(Label5)
        GrpChart.Location = New Point(4, 119)
        GrpChart.Margin = New Padding(4, 4, 4, 4)
        GrpChart.Name = "GrpChart"
        GrpChart.Padding = New Padding(4, 4, 4, 4)
        GrpChart.Size = New Size(375, 336)
        GrpChart.TabIndex = 92
        GrpChart.TabStop = False
        ' 
        ' CmdMagnify
        ' 
        CmdMagnify.ImeMode = ImeMode.NoControl
        CmdMagnify.Location = New Point(143, 196)
        CmdMagnify.Margin = New Padding(4, 4, 4, 4)
        CmdMagnify.Name = "CmdMagnify"
        CmdMagnify.Size = New Size(165, 28)
        CmdMagnify.TabIndex = 61
        CmdMagnify.Text = "Magnify Chart"
        CmdMagnify.UseVisualStyleBackColor = True
        CmdMagnify.Visible = False
        ' 
        ' Button2
        ' 
        Button2.ImeMode = ImeMode.NoControl
        Button2.Location = New Point(143, 278)
        Button2.Margin = New Padding(4, 4, 4, 4)
        Button2.Name = "Button2"
        Button2.Size = New Size(165, 28)
        Button2.TabIndex = 59
        Button2.Text = "Copy Chart"
        Button2.UseVisualStyleBackColor = True
        ' 
        ' Button1
        ' 
        Button1.ImeMode = ImeMode.NoControl
        Button1.Location = New Point(143, 242)
        Button1.Margin = New Padding(4, 4, 4, 4)
        Button1.Name = "Button1"
        Button1.Size = New Size(165, 28)
        Button1.TabIndex = 58
        Button1.Text = "Save Chart"
        Button1.UseVisualStyleBackColor = True
        ' 
        ' Funnel1
        ' 
        Funnel1.Location = New Point(143, 112)
        Funnel1.Margin = New Padding(4, 4, 4, 4)
        Funnel1.Name = "Funnel1"
        Funnel1.Size = New Size(75, 22)
        Funnel1.TabIndex = 0
        ' 
        ' Rotation
        ' 
        Rotation.BorderStyle = BorderStyle.FixedSingle
        Rotation.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Rotation.Location = New Point(143, 76)
        Rotation.Margin = New Padding(4, 4, 4, 4)
        Rotation.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Rotation.Minimum = New Decimal(New Integer() {1000, 0, 0, Integer.MinValue})
        Rotation.Name = "Rotation"
        Rotation.Size = New Size(75, 22)
        Rotation.TabIndex = 57
        Rotation.Value = New Decimal(New Integer() {15, 0, 0, 0})
        Rotation.Visible = False
        ' 
        ' Inclination
        ' 
        Inclination.BorderStyle = BorderStyle.FixedSingle
        Inclination.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Inclination.Location = New Point(143, 42)
        Inclination.Margin = New Padding(4, 4, 4, 4)
        Inclination.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Inclination.Minimum = New Decimal(New Integer() {1000, 0, 0, Integer.MinValue})
        Inclination.Name = "Inclination"
        Inclination.Size = New Size(75, 22)
        Inclination.TabIndex = 56
        Inclination.Value = New Decimal(New Integer() {15, 0, 0, 0})
        Inclination.Visible = False
        ' 
        ' lstDrawingStyle
        ' 
        lstDrawingStyle.DropDownStyle = ComboBoxStyle.DropDownList
        lstDrawingStyle.FormattingEnabled = True
        lstDrawingStyle.Location = New Point(143, 144)
        lstDrawingStyle.Margin = New Padding(4, 4, 4, 4)
        lstDrawingStyle.Name = "lstDrawingStyle"
        lstDrawingStyle.Size = New Size(164, 24)
        lstDrawingStyle.TabIndex = 48
        lstDrawingStyle.Visible = False
        ' 
        ' LstDoughNutRadius
        ' 
        LstDoughNutRadius.DropDownStyle = ComboBoxStyle.DropDownList
        LstDoughNutRadius.FormattingEnabled = True
        LstDoughNutRadius.Items.AddRange(New Object() {"20", "30", "40", "50", "60", "70", "80"})
        LstDoughNutRadius.Location = New Point(143, 76)
        LstDoughNutRadius.Margin = New Padding(4, 4, 4, 4)
        LstDoughNutRadius.Name = "LstDoughNutRadius"
        LstDoughNutRadius.Size = New Size(164, 24)
        LstDoughNutRadius.TabIndex = 47
        LstDoughNutRadius.Visible = False
        ' 
        ' lstLabelStyle
        ' 
        lstLabelStyle.DropDownStyle = ComboBoxStyle.DropDownList
        lstLabelStyle.FormattingEnabled = True
        lstLabelStyle.Location = New Point(143, 42)
        lstLabelStyle.Margin = New Padding(4, 4, 4, 4)
        lstLabelStyle.Name = "lstLabelStyle"
        lstLabelStyle.Size = New Size(164, 24)
        lstLabelStyle.TabIndex = 45
        lstLabelStyle.Visible = False
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.ImeMode = ImeMode.NoControl
        Label4.Location = New Point(12, 116)
        Label4.Margin = New Padding(4, 0, 4, 0)
        Label4.Name = "Label4"
        Label4.Size = New Size(51, 17)
        Label4.TabIndex = 39
        Label4.Text = "Label4"
        Label4.Visible = False
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.ImeMode = ImeMode.NoControl
        Label3.Location = New Point(12, 79)
        Label3.Margin = New Padding(4, 0, 4, 0)
        Label3.Name = "Label3"
        Label3.Size = New Size(51, 17)
        Label3.TabIndex = 46
        Label3.Text = "Label3"
        Label3.Visible = False
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.ImeMode = ImeMode.NoControl
        Label2.Location = New Point(12, 46)
        Label2.Margin = New Padding(4, 0, 4, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(51, 17)
        Label2.TabIndex = 38
        Label2.Text = "Label2"
        Label2.Visible = False
        ' 
        ' ChkRotate
        ' 
        ChkRotate.AutoSize = True
        ChkRotate.ImeMode = ImeMode.NoControl
        ChkRotate.Location = New Point(143, 114)
        ChkRotate.Margin = New Padding(4, 4, 4, 4)
        ChkRotate.Name = "ChkRotate"
        ChkRotate.Size = New Size(18, 17)
        ChkRotate.TabIndex = 50
        ChkRotate.UseVisualStyleBackColor = True
        ChkRotate.Visible = False
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.ImeMode = ImeMode.NoControl
        Label5.Location = New Point(12, 154)
        Label5.Margin = New Padding(4, 0, 4, 0)
        Label5.Name = "Label5"
        Label5.Size = New Size(51, 17)
        Label5.TabIndex = 42
        Label5.Text = "Label5"
        Label5.Visible = False
        ' 
        ' LabelYAxis
        ' 
        LabelYAxis.AutoSize = True
        LabelYAxis.ImeMode = ImeMode.NoControl
        LabelYAxis.Location = New Point(35, 52)
        LabelYAxis.Margin = New Padding(4, 0, 4, 0)
        LabelYAxis.Name = "LabelYAxis"
        LabelYAxis.Size = New Size(46, 17)
        LabelYAxis.TabIndex = 91
        LabelYAxis.Text = "Y Axis"
        ' 
        ' LabelXAxis
        ' 
        LabelXAxis.AutoSize = True
        LabelXAxis.ImeMode = ImeMode.NoControl
        LabelXAxis.Location = New Point(35, 18)
        LabelXAxis.Margin = New Padding(4, 0, 4, 0)
        LabelXAxis.Name = "LabelXAxis"
        LabelXAxis.Size = New Size(53, 17)
        LabelXAxis.TabIndex = 90
        LabelXAxis.Text = "X Axsis"
        ' 
        ' CboYAxis
        ' 
        CboYAxis.DropDownStyle = ComboBoxStyle.DropDownList
        CboYAxis.FormattingEnabled = True
        CboYAxis.Location = New Point(171, 48)
        CboYAxis.Margin = New Padding(4, 4, 4, 4)
        CboYAxis.Name = "CboYAxis"
        CboYAxis.Size = New Size(164, 24)
        CboYAxis.TabIndex = 89
        ' 
        ' CboXAxis
        ' 
        CboXAxis.DropDownStyle = ComboBoxStyle.DropDownList
        CboXAxis.FormattingEnabled = True
        CboXAxis.Location = New Point(171, 15)
        CboXAxis.Margin = New Padding(4, 4, 4, 4)
        CboXAxis.Name = "CboXAxis"
        CboXAxis.Size = New Size(164, 24)
        CboXAxis.TabIndex = 88
        ' 
        ' lstChartType
        ' 
        lstChartType.DropDownStyle = ComboBoxStyle.DropDownList
        lstChartType.FormattingEnabled = True
        lstChartType.Items.AddRange(New Object() {"Bar", "Funnel", "Cylinder", "Point", "Bubble", "Line", "Spline", "Area", "SplineArea", "Pie", "Doughnut", "Polar", "Radar", "Pyramid", "Range", "SplineRange", "StepLine", "FastLine", "Column"})
        lstChartType.Location = New Point(171, 79)
        lstChartType.Margin = New Padding(4, 4, 4, 4)
        lstChartType.Name = "lstChartType"
        lstChartType.Size = New Size(164, 24)
        lstChartType.TabIndex = 87
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.ImeMode = ImeMode.NoControl
        Label1.Location = New Point(35, 82)
        Label1.Margin = New Padding(4, 0, 4, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(82, 17)
        Label1.TabIndex = 86
        Label1.Text = "Chart &Type:"
        ' 
        ' TableLayoutPanel2
        ' 
        TableLayoutPanel2.ColumnCount = 6
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 111F))
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 93F))
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 129F))
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 171F))
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 141F))
        TableLayoutPanel2.Controls.Add(Btn_Sampling, 1, 0)
        TableLayoutPanel2.Controls.Add(Btn_Cancel, 5, 0)
        TableLayoutPanel2.Controls.Add(Btn_Export, 4, 0)
        TableLayoutPanel2.Controls.Add(Btn_Extract, 0, 0)
        TableLayoutPanel2.Controls.Add(Btn_Excel_Chart, 3, 0)
        TableLayoutPanel2.Dock = DockStyle.Fill
        TableLayoutPanel2.Location = New Point(4, 546)
        TableLayoutPanel2.Margin = New Padding(4, 4, 4, 4)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 1
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel2.Size = New Size(1160, 52)
        TableLayoutPanel2.TabIndex = 2
        ' 
        ' Btn_Sampling
        ' 
        Btn_Sampling.Location = New Point(115, 4)
        Btn_Sampling.Margin = New Padding(4, 4, 4, 4)
        Btn_Sampling.Name = "Btn_Sampling"
        Btn_Sampling.Size = New Size(85, 44)
        Btn_Sampling.TabIndex = 9
        Btn_Sampling.Text = "Sampling"
        Btn_Sampling.UseVisualStyleBackColor = True
        ' 
        ' Btn_Cancel
        ' 
        Btn_Cancel.Dock = DockStyle.Fill
        Btn_Cancel.Location = New Point(1023, 4)
        Btn_Cancel.Margin = New Padding(4, 4, 4, 4)
        Btn_Cancel.Name = "Btn_Cancel"
        Btn_Cancel.Size = New Size(133, 44)
        Btn_Cancel.TabIndex = 0
        Btn_Cancel.Text = "Close"
        Btn_Cancel.UseVisualStyleBackColor = True
        ' 
        ' Btn_Export
        ' 
        Btn_Export.Dock = DockStyle.Fill
        Btn_Export.Location = New Point(852, 4)
        Btn_Export.Margin = New Padding(4, 4, 4, 4)
        Btn_Export.Name = "Btn_Export"
        Btn_Export.Size = New Size(163, 44)
        Btn_Export.TabIndex = 1
        Btn_Export.Text = "View in Excel"
        Btn_Export.UseVisualStyleBackColor = True
        ' 
        ' Btn_Extract
        ' 
        Btn_Extract.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left
        Btn_Extract.Location = New Point(4, 4)
        Btn_Extract.Margin = New Padding(4, 4, 4, 4)
        Btn_Extract.Name = "Btn_Extract"
        Btn_Extract.Size = New Size(100, 44)
        Btn_Extract.TabIndex = 2
        Btn_Extract.Text = "Extract"
        Btn_Extract.UseVisualStyleBackColor = True
        ' 
        ' Btn_Excel_Chart
        ' 
        Btn_Excel_Chart.Location = New Point(723, 4)
        Btn_Excel_Chart.Margin = New Padding(4, 4, 4, 4)
        Btn_Excel_Chart.Name = "Btn_Excel_Chart"
        Btn_Excel_Chart.Size = New Size(121, 44)
        Btn_Excel_Chart.TabIndex = 5
        Btn_Excel_Chart.Text = "Excel Chart"
        Btn_Excel_Chart.UseVisualStyleBackColor = True
        Btn_Excel_Chart.Visible = False
        ' 
        ' StatusStrip1
        ' 
        StatusStrip1.Items.AddRange(New ToolStripItem() {lblRecords, lblStat})
        StatusStrip1.Location = New Point(0, 613)
        StatusStrip1.Name = "StatusStrip1"
        StatusStrip1.Padding = New Padding(1, 0, 19, 0)
        StatusStrip1.Size = New Size(1168, 22)
        StatusStrip1.TabIndex = 7
        StatusStrip1.Text = "StatusStrip1"
        ' 
        ' lblRecords
        ' 
        lblRecords.Name = "lblRecords"
        lblRecords.Size = New Size(0, 17)
        ' 
        ' lblStat
        ' 
        lblStat.Name = "lblStat"
        lblStat.Size = New Size(0, 17)
        ' 
        ' TableLayoutPanel3
        ' 
        TableLayoutPanel3.ColumnCount = 2
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel3.Controls.Add(Lbl_Parato1, 0, 0)
        TableLayoutPanel3.Dock = DockStyle.Fill
        TableLayoutPanel3.Location = New Point(4, 4)
        TableLayoutPanel3.Margin = New Padding(4, 4, 4, 4)
        TableLayoutPanel3.Name = "TableLayoutPanel3"
        TableLayoutPanel3.RowCount = 1
        TableLayoutPanel3.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel3.Size = New Size(1160, 33)
        TableLayoutPanel3.TabIndex = 8
        ' 
        ' Lbl_Parato1
        ' 
        Lbl_Parato1.Anchor = AnchorStyles.Left
        Lbl_Parato1.AutoSize = True
        Lbl_Parato1.Location = New Point(4, 8)
        Lbl_Parato1.Margin = New Padding(4, 0, 4, 0)
        Lbl_Parato1.Name = "Lbl_Parato1"
        Lbl_Parato1.Size = New Size(123, 17)
        Lbl_Parato1.TabIndex = 1
        Lbl_Parato1.Text = "Pattern Analysis - "
        Lbl_Parato1.Visible = False
        ' 
        ' Frm_Analysis_Pattern_Result
        ' 
        AutoScaleDimensions = New SizeF(8F, 16F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1168, 635)
        Controls.Add(TableLayoutPanel1)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Margin = New Padding(4, 4, 4, 4)
        MaximizeBox = False
        MinimizeBox = False
        Name = "Frm_Analysis_Pattern_Result"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Pattern Analysis Result"
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        TabControl1.ResumeLayout(False)
        TabPage_Rule1.ResumeLayout(False)
        CType(DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        TabPage_Rule2.ResumeLayout(False)
        CType(DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        TabPage_Rule3.ResumeLayout(False)
        CType(DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        TabPage_Rule4.ResumeLayout(False)
        CType(DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        TabPage_Rule5.ResumeLayout(False)
        CType(DataGridView5, System.ComponentModel.ISupportInitialize).EndInit()
        TabPage_Rule6.ResumeLayout(False)
        CType(DataGridView6, System.ComponentModel.ISupportInitialize).EndInit()
        TabPage_Rule7.ResumeLayout(False)
        CType(DataGridView7, System.ComponentModel.ISupportInitialize).EndInit()
        TabPage_Rule8.ResumeLayout(False)
        CType(DataGridView8, System.ComponentModel.ISupportInitialize).EndInit()
        TabPage_Rule9.ResumeLayout(False)
        CType(DataGridView9, System.ComponentModel.ISupportInitialize).EndInit()
        TabPage_Rule10.ResumeLayout(False)
        CType(DataGridView10, System.ComponentModel.ISupportInitialize).EndInit()
        TabPage1.ResumeLayout(False)
        CType(DataGridView11, System.ComponentModel.ISupportInitialize).EndInit()
        Chart.ResumeLayout(False)
        SplitContainer1.Panel1.ResumeLayout(False)
        SplitContainer1.Panel1.PerformLayout()
        CType(SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        SplitContainer1.ResumeLayout(False)
        GrpChart.ResumeLayout(False)
        GrpChart.PerformLayout()
        CType(Funnel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Rotation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Inclination, System.ComponentModel.ISupportInitialize).EndInit()
        TableLayoutPanel2.ResumeLayout(False)
        StatusStrip1.ResumeLayout(False)
        StatusStrip1.PerformLayout()
        TableLayoutPanel3.ResumeLayout(False)
        TableLayoutPanel3.PerformLayout()
        ResumeLayout(False)
    End Sub

End Class
