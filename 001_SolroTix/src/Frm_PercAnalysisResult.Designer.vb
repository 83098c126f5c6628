Partial Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_PercAnalysisResult))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.TabPage_Rule1 = New System.Windows.Forms.TabPage()
        Me.DataGridView1 = New SolroTix.MyDataGridView.MyDataGridView()
        Me.TabPage_Rule2 = New System.Windows.Forms.TabPage()
        Me.DataGridView2 = New SolroTix.MyDataGridView.MyDataGridView()
        Me.TabPage_Rule3 = New System.Windows.Forms.TabPage()
        Me.DataGridView3 = New SolroTix.MyDataGridView.MyDataGridView()
        Me.TabPage_Rule4 = New System.Windows.Forms.TabPage()
        Me.DataGridView4 = New SolroTix.MyDataGridView.MyDataGridView()
        Me.TabPage_Rule5 = New System.Windows.Forms.TabPage()
        Me.DataGridView5 = New SolroTix.MyDataGridView.MyDataGridView()
        Me.TabPage_Rule6 = New System.Windows.Forms.TabPage()
        Me.DataGridView6 = New SolroTix.MyDataGridView.MyDataGridView()
        Me.TabPage_Rule7 = New System.Windows.Forms.TabPage()
        Me.DataGridView7 = New SolroTix.MyDataGridView.MyDataGridView()
        Me.TabPage_Rule8 = New System.Windows.Forms.TabPage()
        Me.DataGridView8 = New SolroTix.MyDataGridView.MyDataGridView()
        Me.TabPage_Rule9 = New System.Windows.Forms.TabPage()
        Me.DataGridView9 = New SolroTix.MyDataGridView.MyDataGridView()
        Me.TabPage_Rule10 = New System.Windows.Forms.TabPage()
        Me.DataGridView10 = New SolroTix.MyDataGridView.MyDataGridView()
        Me.TabPage_RuleAll = New System.Windows.Forms.TabPage()
        Me.DataGridView11 = New SolroTix.MyDataGridView.MyDataGridView()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.DataGridView12 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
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
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_Sampling = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Export = New System.Windows.Forms.Button()
        Me.Btn_Extract = New System.Windows.Forms.Button()
        Me.Btn_Excel_Chart = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblRecords = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStat = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Lbl_Parato1 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage_Rule1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Rule2.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Rule3.SuspendLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Rule4.SuspendLayout()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Rule5.SuspendLayout()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Rule6.SuspendLayout()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Rule7.SuspendLayout()
        CType(Me.DataGridView7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Rule8.SuspendLayout()
        CType(Me.DataGridView8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Rule9.SuspendLayout()
        CType(Me.DataGridView9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Rule10.SuspendLayout()
        CType(Me.DataGridView10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_RuleAll.SuspendLayout()
        CType(Me.DataGridView11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.DataGridView12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Chart.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GrpChart.SuspendLayout()
        CType(Me.Funnel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Rotation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inclination, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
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
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 49.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(876, 516)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage_Rule1)
        Me.TabControl1.Controls.Add(Me.TabPage_Rule2)
        Me.TabControl1.Controls.Add(Me.TabPage_Rule3)
        Me.TabControl1.Controls.Add(Me.TabPage_Rule4)
        Me.TabControl1.Controls.Add(Me.TabPage_Rule5)
        Me.TabControl1.Controls.Add(Me.TabPage_Rule6)
        Me.TabControl1.Controls.Add(Me.TabPage_Rule7)
        Me.TabControl1.Controls.Add(Me.TabPage_Rule8)
        Me.TabControl1.Controls.Add(Me.TabPage_Rule9)
        Me.TabControl1.Controls.Add(Me.TabPage_Rule10)
        Me.TabControl1.Controls.Add(Me.TabPage_RuleAll)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.Chart)
        Me.TabControl1.DisplayStyle = System.Windows.Forms.TabStyle.RoundedProfessional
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
        Me.TabControl1.Location = New System.Drawing.Point(3, 36)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(870, 401)
        Me.TabControl1.TabIndex = 6
        '
        'TabPage_Rule1
        '
        Me.TabPage_Rule1.AccessibleName = ""
        Me.TabPage_Rule1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage_Rule1.Controls.Add(Me.DataGridView1)
        Me.TabPage_Rule1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage_Rule1.Name = "TabPage_Rule1"
        Me.TabPage_Rule1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Rule1.Size = New System.Drawing.Size(862, 370)
        Me.TabPage_Rule1.TabIndex = 0
        Me.TabPage_Rule1.Text = "PercRule1"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(856, 364)
        Me.DataGridView1.TabIndex = 1
        Me.DataGridView1.VirtualMode = True
        '
        'TabPage_Rule2
        '
        Me.TabPage_Rule2.Controls.Add(Me.DataGridView2)
        Me.TabPage_Rule2.Location = New System.Drawing.Point(4, 27)
        Me.TabPage_Rule2.Name = "TabPage_Rule2"
        Me.TabPage_Rule2.Size = New System.Drawing.Size(862, 370)
        Me.TabPage_Rule2.TabIndex = 1
        Me.TabPage_Rule2.Text = "PercRule2"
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
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.Size = New System.Drawing.Size(862, 370)
        Me.DataGridView2.TabIndex = 0
        Me.DataGridView2.VirtualMode = True
        '
        'TabPage_Rule3
        '
        Me.TabPage_Rule3.Controls.Add(Me.DataGridView3)
        Me.TabPage_Rule3.Location = New System.Drawing.Point(4, 27)
        Me.TabPage_Rule3.Name = "TabPage_Rule3"
        Me.TabPage_Rule3.Size = New System.Drawing.Size(862, 370)
        Me.TabPage_Rule3.TabIndex = 2
        Me.TabPage_Rule3.Text = "PercRule3"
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
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.ReadOnly = True
        Me.DataGridView3.Size = New System.Drawing.Size(862, 370)
        Me.DataGridView3.TabIndex = 2
        Me.DataGridView3.VirtualMode = True
        '
        'TabPage_Rule4
        '
        Me.TabPage_Rule4.Controls.Add(Me.DataGridView4)
        Me.TabPage_Rule4.Location = New System.Drawing.Point(4, 27)
        Me.TabPage_Rule4.Name = "TabPage_Rule4"
        Me.TabPage_Rule4.Size = New System.Drawing.Size(862, 370)
        Me.TabPage_Rule4.TabIndex = 3
        Me.TabPage_Rule4.Text = "PercRule4"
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
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.ReadOnly = True
        Me.DataGridView4.Size = New System.Drawing.Size(862, 370)
        Me.DataGridView4.TabIndex = 3
        Me.DataGridView4.VirtualMode = True
        '
        'TabPage_Rule5
        '
        Me.TabPage_Rule5.Controls.Add(Me.DataGridView5)
        Me.TabPage_Rule5.Location = New System.Drawing.Point(4, 27)
        Me.TabPage_Rule5.Name = "TabPage_Rule5"
        Me.TabPage_Rule5.Size = New System.Drawing.Size(862, 370)
        Me.TabPage_Rule5.TabIndex = 4
        Me.TabPage_Rule5.Text = "PercRule5"
        Me.TabPage_Rule5.UseVisualStyleBackColor = True
        '
        'DataGridView5
        '
        Me.DataGridView5.AllowUserToAddRows = False
        Me.DataGridView5.AllowUserToDeleteRows = False
        Me.DataGridView5.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView5.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView5.Name = "DataGridView5"
        Me.DataGridView5.ReadOnly = True
        Me.DataGridView5.Size = New System.Drawing.Size(862, 370)
        Me.DataGridView5.TabIndex = 4
        Me.DataGridView5.VirtualMode = True
        '
        'TabPage_Rule6
        '
        Me.TabPage_Rule6.Controls.Add(Me.DataGridView6)
        Me.TabPage_Rule6.Location = New System.Drawing.Point(4, 27)
        Me.TabPage_Rule6.Name = "TabPage_Rule6"
        Me.TabPage_Rule6.Size = New System.Drawing.Size(862, 370)
        Me.TabPage_Rule6.TabIndex = 5
        Me.TabPage_Rule6.Text = "PercRule6"
        Me.TabPage_Rule6.UseVisualStyleBackColor = True
        '
        'DataGridView6
        '
        Me.DataGridView6.AllowUserToAddRows = False
        Me.DataGridView6.AllowUserToDeleteRows = False
        Me.DataGridView6.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView6.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView6.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView6.Name = "DataGridView6"
        Me.DataGridView6.ReadOnly = True
        Me.DataGridView6.Size = New System.Drawing.Size(862, 370)
        Me.DataGridView6.TabIndex = 5
        Me.DataGridView6.VirtualMode = True
        '
        'TabPage_Rule7
        '
        Me.TabPage_Rule7.Controls.Add(Me.DataGridView7)
        Me.TabPage_Rule7.Location = New System.Drawing.Point(4, 27)
        Me.TabPage_Rule7.Name = "TabPage_Rule7"
        Me.TabPage_Rule7.Size = New System.Drawing.Size(862, 370)
        Me.TabPage_Rule7.TabIndex = 6
        Me.TabPage_Rule7.Text = "PercRule7"
        Me.TabPage_Rule7.UseVisualStyleBackColor = True
        '
        'DataGridView7
        '
        Me.DataGridView7.AllowUserToAddRows = False
        Me.DataGridView7.AllowUserToDeleteRows = False
        Me.DataGridView7.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView7.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView7.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView7.Name = "DataGridView7"
        Me.DataGridView7.ReadOnly = True
        Me.DataGridView7.Size = New System.Drawing.Size(862, 370)
        Me.DataGridView7.TabIndex = 5
        Me.DataGridView7.VirtualMode = True
        '
        'TabPage_Rule8
        '
        Me.TabPage_Rule8.Controls.Add(Me.DataGridView8)
        Me.TabPage_Rule8.Location = New System.Drawing.Point(4, 27)
        Me.TabPage_Rule8.Name = "TabPage_Rule8"
        Me.TabPage_Rule8.Size = New System.Drawing.Size(862, 370)
        Me.TabPage_Rule8.TabIndex = 7
        Me.TabPage_Rule8.Text = "PercRule8"
        Me.TabPage_Rule8.UseVisualStyleBackColor = True
        '
        'DataGridView8
        '
        Me.DataGridView8.AllowUserToAddRows = False
        Me.DataGridView8.AllowUserToDeleteRows = False
        Me.DataGridView8.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView8.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView8.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView8.Name = "DataGridView8"
        Me.DataGridView8.ReadOnly = True
        Me.DataGridView8.Size = New System.Drawing.Size(862, 370)
        Me.DataGridView8.TabIndex = 5
        Me.DataGridView8.VirtualMode = True
        '
        'TabPage_Rule9
        '
        Me.TabPage_Rule9.Controls.Add(Me.DataGridView9)
        Me.TabPage_Rule9.Location = New System.Drawing.Point(4, 27)
        Me.TabPage_Rule9.Name = "TabPage_Rule9"
        Me.TabPage_Rule9.Size = New System.Drawing.Size(862, 370)
        Me.TabPage_Rule9.TabIndex = 8
        Me.TabPage_Rule9.Text = "PercRule9"
        Me.TabPage_Rule9.UseVisualStyleBackColor = True
        '
        'DataGridView9
        '
        Me.DataGridView9.AllowUserToAddRows = False
        Me.DataGridView9.AllowUserToDeleteRows = False
        Me.DataGridView9.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView9.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView9.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView9.Name = "DataGridView9"
        Me.DataGridView9.ReadOnly = True
        Me.DataGridView9.Size = New System.Drawing.Size(862, 370)
        Me.DataGridView9.TabIndex = 5
        Me.DataGridView9.VirtualMode = True
        '
        'TabPage_Rule10
        '
        Me.TabPage_Rule10.Controls.Add(Me.DataGridView10)
        Me.TabPage_Rule10.Location = New System.Drawing.Point(4, 27)
        Me.TabPage_Rule10.Name = "TabPage_Rule10"
        Me.TabPage_Rule10.Size = New System.Drawing.Size(862, 370)
        Me.TabPage_Rule10.TabIndex = 9
        Me.TabPage_Rule10.Text = "PercRule10"
        Me.TabPage_Rule10.UseVisualStyleBackColor = True
        '
        'DataGridView10
        '
        Me.DataGridView10.AllowUserToAddRows = False
        Me.DataGridView10.AllowUserToDeleteRows = False
        Me.DataGridView10.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView10.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView10.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView10.Name = "DataGridView10"
        Me.DataGridView10.ReadOnly = True
        Me.DataGridView10.Size = New System.Drawing.Size(862, 370)
        Me.DataGridView10.TabIndex = 5
        Me.DataGridView10.VirtualMode = True
        '
        'TabPage_RuleAll
        '
        Me.TabPage_RuleAll.Controls.Add(Me.DataGridView11)
        Me.TabPage_RuleAll.Location = New System.Drawing.Point(4, 27)
        Me.TabPage_RuleAll.Name = "TabPage_RuleAll"
        Me.TabPage_RuleAll.Size = New System.Drawing.Size(862, 370)
        Me.TabPage_RuleAll.TabIndex = 10
        Me.TabPage_RuleAll.Text = "All"
        Me.TabPage_RuleAll.UseVisualStyleBackColor = True
        '
        'DataGridView11
        '
        Me.DataGridView11.AllowUserToAddRows = False
        Me.DataGridView11.AllowUserToDeleteRows = False
        Me.DataGridView11.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView11.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView11.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView11.Name = "DataGridView11"
        Me.DataGridView11.ReadOnly = True
        Me.DataGridView11.Size = New System.Drawing.Size(862, 370)
        Me.DataGridView11.TabIndex = 6
        Me.DataGridView11.VirtualMode = True
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.DataGridView12)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(862, 370)
        Me.TabPage1.TabIndex = 12
        Me.TabPage1.Text = "Statistics"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'DataGridView12
        '
        Me.DataGridView12.AllowUserToAddRows = False
        Me.DataGridView12.AllowUserToDeleteRows = False
        Me.DataGridView12.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DataGridView12.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView12.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5})
        Me.DataGridView12.Location = New System.Drawing.Point(42, 33)
        Me.DataGridView12.Name = "DataGridView12"
        Me.DataGridView12.ReadOnly = True
        Me.DataGridView12.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView12.Size = New System.Drawing.Size(781, 308)
        Me.DataGridView12.TabIndex = 0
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
        'Column3
        '
        Me.Column3.HeaderText = "Perc_Count"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'Column4
        '
        Me.Column4.HeaderText = "Sum_PrimaryFld"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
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
        Me.Chart.Location = New System.Drawing.Point(4, 27)
        Me.Chart.Name = "Chart"
        Me.Chart.Size = New System.Drawing.Size(862, 370)
        Me.Chart.TabIndex = 11
        Me.Chart.Text = "Chart"
        Me.Chart.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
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
        Me.SplitContainer1.Size = New System.Drawing.Size(862, 370)
        Me.SplitContainer1.SplitterDistance = 287
        Me.SplitContainer1.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(29, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 13)
        Me.Label6.TabIndex = 94
        Me.Label6.Text = "Select Tab :"
        '
        'Cbo_LoadTab
        '
        Me.Cbo_LoadTab.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_LoadTab.FormattingEnabled = True
        Me.Cbo_LoadTab.Location = New System.Drawing.Point(128, 16)
        Me.Cbo_LoadTab.Name = "Cbo_LoadTab"
        Me.Cbo_LoadTab.Size = New System.Drawing.Size(124, 21)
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
        Me.GrpChart.Location = New System.Drawing.Point(3, 145)
        Me.GrpChart.Name = "GrpChart"
        Me.GrpChart.Size = New System.Drawing.Size(281, 226)
        Me.GrpChart.TabIndex = 92
        Me.GrpChart.TabStop = False
        '
        'CmdMagnify
        '
        Me.CmdMagnify.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CmdMagnify.Location = New System.Drawing.Point(107, 134)
        Me.CmdMagnify.Name = "CmdMagnify"
        Me.CmdMagnify.Size = New System.Drawing.Size(124, 23)
        Me.CmdMagnify.TabIndex = 61
        Me.CmdMagnify.Text = "Magnify Chart"
        Me.CmdMagnify.UseVisualStyleBackColor = True
        Me.CmdMagnify.Visible = False
        '
        'Button2
        '
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button2.Location = New System.Drawing.Point(107, 194)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(124, 23)
        Me.Button2.TabIndex = 59
        Me.Button2.Text = "Copy Chart"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(107, 165)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(124, 23)
        Me.Button1.TabIndex = 58
        Me.Button1.Text = "Save Chart"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Funnel1
        '
        Me.Funnel1.Location = New System.Drawing.Point(107, 73)
        Me.Funnel1.Name = "Funnel1"
        Me.Funnel1.Size = New System.Drawing.Size(56, 20)
        Me.Funnel1.TabIndex = 0
        '
        'Rotation
        '
        Me.Rotation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Rotation.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.Rotation.Location = New System.Drawing.Point(107, 44)
        Me.Rotation.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.Rotation.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.Rotation.Name = "Rotation"
        Me.Rotation.Size = New System.Drawing.Size(56, 20)
        Me.Rotation.TabIndex = 57
        Me.Rotation.Value = New Decimal(New Integer() {15, 0, 0, 0})
        Me.Rotation.Visible = False
        '
        'Inclination
        '
        Me.Inclination.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Inclination.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.Inclination.Location = New System.Drawing.Point(107, 16)
        Me.Inclination.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.Inclination.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.Inclination.Name = "Inclination"
        Me.Inclination.Size = New System.Drawing.Size(56, 20)
        Me.Inclination.TabIndex = 56
        Me.Inclination.Value = New Decimal(New Integer() {15, 0, 0, 0})
        Me.Inclination.Visible = False
        '
        'lstDrawingStyle
        '
        Me.lstDrawingStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstDrawingStyle.FormattingEnabled = True
        Me.lstDrawingStyle.Location = New System.Drawing.Point(107, 99)
        Me.lstDrawingStyle.Name = "lstDrawingStyle"
        Me.lstDrawingStyle.Size = New System.Drawing.Size(124, 21)
        Me.lstDrawingStyle.TabIndex = 48
        Me.lstDrawingStyle.Visible = False
        '
        'LstDoughNutRadius
        '
        Me.LstDoughNutRadius.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LstDoughNutRadius.FormattingEnabled = True
        Me.LstDoughNutRadius.Items.AddRange(New Object() {"20", "30", "40", "50", "60", "70", "80"})
        Me.LstDoughNutRadius.Location = New System.Drawing.Point(107, 44)
        Me.LstDoughNutRadius.Name = "LstDoughNutRadius"
        Me.LstDoughNutRadius.Size = New System.Drawing.Size(124, 21)
        Me.LstDoughNutRadius.TabIndex = 47
        Me.LstDoughNutRadius.Visible = False
        '
        'lstLabelStyle
        '
        Me.lstLabelStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstLabelStyle.FormattingEnabled = True
        Me.lstLabelStyle.Location = New System.Drawing.Point(107, 16)
        Me.lstLabelStyle.Name = "lstLabelStyle"
        Me.lstLabelStyle.Size = New System.Drawing.Size(124, 21)
        Me.lstLabelStyle.TabIndex = 45
        Me.lstLabelStyle.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(9, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 39
        Me.Label4.Text = "Label4"
        Me.Label4.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(9, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 46
        Me.Label3.Text = "Label3"
        Me.Label3.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(9, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 38
        Me.Label2.Text = "Label2"
        Me.Label2.Visible = False
        '
        'ChkRotate
        '
        Me.ChkRotate.AutoSize = True
        Me.ChkRotate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ChkRotate.Location = New System.Drawing.Point(107, 75)
        Me.ChkRotate.Name = "ChkRotate"
        Me.ChkRotate.Size = New System.Drawing.Size(15, 14)
        Me.ChkRotate.TabIndex = 50
        Me.ChkRotate.UseVisualStyleBackColor = True
        Me.ChkRotate.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(9, 107)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 13)
        Me.Label5.TabIndex = 42
        Me.Label5.Text = "Label5"
        Me.Label5.Visible = False
        '
        'LabelYAxis
        '
        Me.LabelYAxis.AutoSize = True
        Me.LabelYAxis.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LabelYAxis.Location = New System.Drawing.Point(26, 74)
        Me.LabelYAxis.Name = "LabelYAxis"
        Me.LabelYAxis.Size = New System.Drawing.Size(36, 13)
        Me.LabelYAxis.TabIndex = 91
        Me.LabelYAxis.Text = "Y Axis"
        '
        'LabelXAxis
        '
        Me.LabelXAxis.AutoSize = True
        Me.LabelXAxis.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LabelXAxis.Location = New System.Drawing.Point(26, 47)
        Me.LabelXAxis.Name = "LabelXAxis"
        Me.LabelXAxis.Size = New System.Drawing.Size(41, 13)
        Me.LabelXAxis.TabIndex = 90
        Me.LabelXAxis.Text = "X Axsis"
        '
        'CboYAxis
        '
        Me.CboYAxis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboYAxis.FormattingEnabled = True
        Me.CboYAxis.Location = New System.Drawing.Point(128, 71)
        Me.CboYAxis.Name = "CboYAxis"
        Me.CboYAxis.Size = New System.Drawing.Size(124, 21)
        Me.CboYAxis.TabIndex = 89
        '
        'CboXAxis
        '
        Me.CboXAxis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboXAxis.FormattingEnabled = True
        Me.CboXAxis.Location = New System.Drawing.Point(128, 44)
        Me.CboXAxis.Name = "CboXAxis"
        Me.CboXAxis.Size = New System.Drawing.Size(124, 21)
        Me.CboXAxis.TabIndex = 88
        '
        'lstChartType
        '
        Me.lstChartType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstChartType.FormattingEnabled = True
        Me.lstChartType.Items.AddRange(New Object() {"Bar", "Funnel", "Cylinder", "Point", "Bubble", "Line", "Spline", "Area", "SplineArea", "Pie", "Doughnut", "Polar", "Radar", "Pyramid", "Range", "SplineRange", "StepLine", "FastLine", "Column"})
        Me.lstChartType.Location = New System.Drawing.Point(128, 96)
        Me.lstChartType.Name = "lstChartType"
        Me.lstChartType.Size = New System.Drawing.Size(124, 21)
        Me.lstChartType.TabIndex = 87
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(26, 99)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 86
        Me.Label1.Text = "Chart &Type:"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 71.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 108.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 128.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 106.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Sampling, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Cancel, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Export, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Extract, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Excel_Chart, 3, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 443)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(870, 43)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'Btn_Sampling
        '
        Me.Btn_Sampling.Location = New System.Drawing.Point(74, 3)
        Me.Btn_Sampling.Name = "Btn_Sampling"
        Me.Btn_Sampling.Size = New System.Drawing.Size(68, 37)
        Me.Btn_Sampling.TabIndex = 7
        Me.Btn_Sampling.Text = "Sampling"
        Me.Btn_Sampling.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Cancel.Location = New System.Drawing.Point(767, 3)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(100, 37)
        Me.Btn_Cancel.TabIndex = 0
        Me.Btn_Cancel.Text = "Close"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Export
        '
        Me.Btn_Export.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Export.Location = New System.Drawing.Point(639, 3)
        Me.Btn_Export.Name = "Btn_Export"
        Me.Btn_Export.Size = New System.Drawing.Size(122, 37)
        Me.Btn_Export.TabIndex = 1
        Me.Btn_Export.Text = "View in Excel"
        Me.Btn_Export.UseVisualStyleBackColor = True
        '
        'Btn_Extract
        '
        Me.Btn_Extract.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Btn_Extract.Location = New System.Drawing.Point(3, 3)
        Me.Btn_Extract.Name = "Btn_Extract"
        Me.Btn_Extract.Size = New System.Drawing.Size(65, 37)
        Me.Btn_Extract.TabIndex = 2
        Me.Btn_Extract.Text = "Extract"
        Me.Btn_Extract.UseVisualStyleBackColor = True
        '
        'Btn_Excel_Chart
        '
        Me.Btn_Excel_Chart.Location = New System.Drawing.Point(531, 3)
        Me.Btn_Excel_Chart.Name = "Btn_Excel_Chart"
        Me.Btn_Excel_Chart.Size = New System.Drawing.Size(101, 37)
        Me.Btn_Excel_Chart.TabIndex = 5
        Me.Btn_Excel_Chart.Text = "Excel Chart"
        Me.Btn_Excel_Chart.UseVisualStyleBackColor = True
        Me.Btn_Excel_Chart.Visible = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblRecords, Me.lblStat})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 494)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(876, 22)
        Me.StatusStrip1.TabIndex = 7
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblRecords
        '
        Me.lblRecords.Name = "lblRecords"
        Me.lblRecords.Size = New System.Drawing.Size(0, 17)
        '
        'lblStat
        '
        Me.lblStat.Name = "lblStat"
        Me.lblStat.Size = New System.Drawing.Size(0, 17)
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Lbl_Parato1, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(870, 27)
        Me.TableLayoutPanel3.TabIndex = 8
        '
        'Lbl_Parato1
        '
        Me.Lbl_Parato1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Lbl_Parato1.AutoSize = True
        Me.Lbl_Parato1.Location = New System.Drawing.Point(3, 7)
        Me.Lbl_Parato1.Name = "Lbl_Parato1"
        Me.Lbl_Parato1.Size = New System.Drawing.Size(104, 13)
        Me.Lbl_Parato1.TabIndex = 1
        Me.Lbl_Parato1.Text = "Percentile Analysis - "
        Me.Lbl_Parato1.Visible = False
        '
        'Frm_PercAnalysisResult
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(876, 516)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Frm_PercAnalysisResult"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Percentile Analysis Result"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage_Rule1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Rule2.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Rule3.ResumeLayout(False)
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Rule4.ResumeLayout(False)
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Rule5.ResumeLayout(False)
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Rule6.ResumeLayout(False)
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Rule7.ResumeLayout(False)
        CType(Me.DataGridView7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Rule8.ResumeLayout(False)
        CType(Me.DataGridView8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Rule9.ResumeLayout(False)
        CType(Me.DataGridView9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Rule10.ResumeLayout(False)
        CType(Me.DataGridView10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_RuleAll.ResumeLayout(False)
        CType(Me.DataGridView11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        CType(Me.DataGridView12, System.ComponentModel.ISupportInitialize).EndInit()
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
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
