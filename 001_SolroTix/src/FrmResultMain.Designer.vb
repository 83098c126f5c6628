Partial Class FrmResultMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmResultMain))
        Dim DefaultGridFilterFactory1 As GridViewExtensions.GridFilterFactories.DefaultGridFilterFactory = New GridViewExtensions.GridFilterFactories.DefaultGridFilterFactory()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblRecords = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStat = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.DataGridView1 = New SolroTix.MyDataGridView.MyDataGridView()
        Me.Ribbon1 = New System.Windows.Forms.Ribbon()
        Me.RibbonTabFile = New System.Windows.Forms.RibbonTab()
        Me.RibbonPanelFile = New System.Windows.Forms.RibbonPanel()
        Me.MenuSaveAs = New System.Windows.Forms.RibbonButton()
        Me.MenuExcel = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanelEdit = New System.Windows.Forms.RibbonPanel()
        Me.MenuCopy = New System.Windows.Forms.RibbonButton()
        Me.MenuSelectAll = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanelSampling = New System.Windows.Forms.RibbonPanel()
        Me.MenuSampling = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanelSetting = New System.Windows.Forms.RibbonPanel()
        Me.Menu_NumberSetting = New System.Windows.Forms.RibbonButton()
        Me.MenuDecimal2 = New System.Windows.Forms.RibbonButton()
        Me.MenuDecimal2Comma = New System.Windows.Forms.RibbonButton()
        Me.MenuDecimal3 = New System.Windows.Forms.RibbonButton()
        Me.MenuDecimal3Comma = New System.Windows.Forms.RibbonButton()
        Me.MenuDecimal0 = New System.Windows.Forms.RibbonButton()
        Me.MenuDecimal0Comma = New System.Windows.Forms.RibbonButton()
        Me.MenuDateSetting = New System.Windows.Forms.RibbonButton()
        Me.MenuDate1 = New System.Windows.Forms.RibbonButton()
        Me.MenuDate2 = New System.Windows.Forms.RibbonButton()
        Me.MenuDate3 = New System.Windows.Forms.RibbonButton()
        Me.MenuDate4 = New System.Windows.Forms.RibbonButton()
        Me.Mnu_FilterOptions = New System.Windows.Forms.RibbonButton()
        Me.Mnu_FilterANDCase = New System.Windows.Forms.RibbonButton()
        Me.Mnu_FilterORCase = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel_ReportPrint = New System.Windows.Forms.RibbonPanel()
        Me.Mnu_Print = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanelClose = New System.Windows.Forms.RibbonPanel()
        Me.MenuClose = New System.Windows.Forms.RibbonButton()
        Me.RibbonTabHelp = New System.Windows.Forms.RibbonTab()
        Me.RibbonPanelHelp = New System.Windows.Forms.RibbonPanel()
        Me.MenuHelpContents = New System.Windows.Forms.RibbonButton()
        Me.MenuHelpIndex = New System.Windows.Forms.RibbonButton()
        Me.MenuHelpSearch = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanelOnline = New System.Windows.Forms.RibbonPanel()
        Me.MenuFAQ = New System.Windows.Forms.RibbonButton()
        Me.MenuSupport = New System.Windows.Forms.RibbonButton()
        Me.MenuFeedback = New System.Windows.Forms.RibbonButton()
        Me.MenuContactUs = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel1 = New System.Windows.Forms.RibbonPanel()
        Me.MenuAboutUs = New System.Windows.Forms.RibbonButton()
        Me.DataGridFilterExtender1 = New GridViewExtensions.DataGridFilterExtender(Me.components)
        Me.MyPrintDocument = New System.Drawing.Printing.PrintDocument()
        Me.StatusStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridFilterExtender1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'StatusStrip1
        Me.StatusStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblRecords, Me.lblStat})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 569)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(963, 20)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        'lblRecords
        Me.lblRecords.Name = "lblRecords"
        Me.lblRecords.Size = New System.Drawing.Size(0, 15)
        'lblStat
        Me.lblStat.Name = "lblStat"
        Me.lblStat.Size = New System.Drawing.Size(0, 15)
        'TableLayoutPanel1
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.StatusStrip1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Ribbon1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 153.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(963, 589)
        Me.TableLayoutPanel1.TabIndex = 1
        'TabControl1
        Me.TabControl1.Controls.Add(Me.Input)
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
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.HotTrack = True
        Me.TabControl1.ItemSize = New System.Drawing.Size(70, 22)
        Me.TabControl1.Location = New System.Drawing.Point(3, 156)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(957, 410)
        Me.TabControl1.TabIndex = 6
        'Input
        Me.Input.AccessibleName = "tabCtrlClassifyInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.TableLayoutPanel2)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(949, 379)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Results"
        'TableLayoutPanel2
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.DataGridView1, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(943, 373)
        Me.TableLayoutPanel2.TabIndex = 1
        'DataGridView1
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.GridColor = System.Drawing.Color.White
        Me.DataGridView1.Location = New System.Drawing.Point(3, 30)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(937, 340)
        Me.DataGridView1.TabIndex = 0
        Me.DataGridView1.VirtualMode = True
        'Ribbon1
        Me.Ribbon1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Ribbon1.Location = New System.Drawing.Point(3, 3)
        Me.Ribbon1.Minimized = False
        Me.Ribbon1.Name = "Ribbon1"
        Me.Ribbon1.OrbDropDown.BorderRoundness = 8
        Me.Ribbon1.OrbDropDown.Location = New System.Drawing.Point(0, 0)
        Me.Ribbon1.OrbDropDown.Name = ""
        Me.Ribbon1.OrbDropDown.Size = New System.Drawing.Size(527, 447)
        Me.Ribbon1.OrbDropDown.TabIndex = 0
        Me.Ribbon1.OrbImage = Nothing
        Me.Ribbon1.OrbVisible = False
        Me.Ribbon1.Size = New System.Drawing.Size(957, 147)
        Me.Ribbon1.TabIndex = 7
        Me.Ribbon1.Tabs.Add(Me.RibbonTabFile)
        Me.Ribbon1.Tabs.Add(Me.RibbonTabHelp)
        Me.Ribbon1.TabsMargin = New System.Windows.Forms.Padding(12, 26, 20, 0)
        Me.Ribbon1.Text = "Ribbon1"
        'RibbonTabFile
        Me.RibbonTabFile.Panels.Add(Me.RibbonPanelFile)
        Me.RibbonTabFile.Panels.Add(Me.RibbonPanelEdit)
        Me.RibbonTabFile.Panels.Add(Me.RibbonPanelSampling)
        Me.RibbonTabFile.Panels.Add(Me.RibbonPanelSetting)
        Me.RibbonTabFile.Panels.Add(Me.RibbonPanel_ReportPrint)
        Me.RibbonTabFile.Panels.Add(Me.RibbonPanelClose)
        Me.RibbonTabFile.Text = "File"
        'RibbonPanelFile
        Me.RibbonPanelFile.Items.Add(Me.MenuSaveAs)
        Me.RibbonPanelFile.Items.Add(Me.MenuExcel)
        Me.RibbonPanelFile.Text = "File"
        'MenuSaveAs
        Me.MenuSaveAs.Image = My.Resources.Resources.save32
        Me.MenuSaveAs.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuSaveAs.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuSaveAs.SmallImage = CType(resources.GetObject("MenuSaveAs.SmallImage"), System.Drawing.Image)
        Me.MenuSaveAs.Text = "Save As"
        'MenuExcel
        Me.MenuExcel.Image = My.Resources.Resources.Exce
        Me.MenuExcel.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuExcel.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuExcel.SmallImage = CType(resources.GetObject("MenuExcel.SmallImage"), System.Drawing.Image)
        Me.MenuExcel.Text = "Excel"
        'RibbonPanelEdit
        Me.RibbonPanelEdit.Items.Add(Me.MenuCopy)
        Me.RibbonPanelEdit.Items.Add(Me.MenuSelectAll)
        Me.RibbonPanelEdit.Text = "Edit"
        'MenuCopy
        Me.MenuCopy.Image = My.Resources.Resources.Copy_32
        Me.MenuCopy.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuCopy.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuCopy.SmallImage = CType(resources.GetObject("MenuCopy.SmallImage"), System.Drawing.Image)
        Me.MenuCopy.Text = "Copy"
        'MenuSelectAll
        Me.MenuSelectAll.Image = My.Resources.Resources.Select_All
        Me.MenuSelectAll.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuSelectAll.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuSelectAll.SmallImage = CType(resources.GetObject("MenuSelectAll.SmallImage"), System.Drawing.Image)
        Me.MenuSelectAll.Text = "Select All"
        'RibbonPanelSampling
        Me.RibbonPanelSampling.Items.Add(Me.MenuSampling)
        Me.RibbonPanelSampling.Text = "Sampling"
        'MenuSampling
        Me.MenuSampling.Image = My.Resources.Resources.addons32
        Me.MenuSampling.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuSampling.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuSampling.SmallImage = CType(resources.GetObject("MenuSampling.SmallImage"), System.Drawing.Image)
        Me.MenuSampling.Text = "Sampling"
        'RibbonPanelSetting
        Me.RibbonPanelSetting.Items.Add(Me.Menu_NumberSetting)
        Me.RibbonPanelSetting.Items.Add(Me.MenuDateSetting)
        Me.RibbonPanelSetting.Items.Add(Me.Mnu_FilterOptions)
        Me.RibbonPanelSetting.Text = "Setting"
        'Menu_NumberSetting
        Me.Menu_NumberSetting.DropDownItems.Add(Me.MenuDecimal2)
        Me.Menu_NumberSetting.DropDownItems.Add(Me.MenuDecimal2Comma)
        Me.Menu_NumberSetting.DropDownItems.Add(Me.MenuDecimal3)
        Me.Menu_NumberSetting.DropDownItems.Add(Me.MenuDecimal3Comma)
        Me.Menu_NumberSetting.DropDownItems.Add(Me.MenuDecimal0)
        Me.Menu_NumberSetting.DropDownItems.Add(Me.MenuDecimal0Comma)
        Me.Menu_NumberSetting.Image = My.Resources.Resources.MUS
        Me.Menu_NumberSetting.MaximumSize = New System.Drawing.Size(0, 0)
        Me.Menu_NumberSetting.MinimumSize = New System.Drawing.Size(0, 0)
        Me.Menu_NumberSetting.SmallImage = CType(resources.GetObject("Menu_NumberSetting.SmallImage"), System.Drawing.Image)
        Me.Menu_NumberSetting.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.Menu_NumberSetting.Text = "Number"
        'MenuDecimal2
        Me.MenuDecimal2.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDecimal2.Image = CType(resources.GetObject("MenuDecimal2.Image"), System.Drawing.Image)
        Me.MenuDecimal2.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal2.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal2.SmallImage = CType(resources.GetObject("MenuDecimal2.SmallImage"), System.Drawing.Image)
        Me.MenuDecimal2.Text = "1000.12"
        'MenuDecimal2Comma
        Me.MenuDecimal2Comma.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDecimal2Comma.Image = CType(resources.GetObject("MenuDecimal2Comma.Image"), System.Drawing.Image)
        Me.MenuDecimal2Comma.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal2Comma.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal2Comma.SmallImage = CType(resources.GetObject("MenuDecimal2Comma.SmallImage"), System.Drawing.Image)
        Me.MenuDecimal2Comma.Text = "1,000.12"
        'MenuDecimal3
        Me.MenuDecimal3.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDecimal3.Image = CType(resources.GetObject("MenuDecimal3.Image"), System.Drawing.Image)
        Me.MenuDecimal3.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal3.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal3.SmallImage = CType(resources.GetObject("MenuDecimal3.SmallImage"), System.Drawing.Image)
        Me.MenuDecimal3.Text = "1000.123"
        'MenuDecimal3Comma
        Me.MenuDecimal3Comma.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDecimal3Comma.Image = CType(resources.GetObject("MenuDecimal3Comma.Image"), System.Drawing.Image)
        Me.MenuDecimal3Comma.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal3Comma.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal3Comma.SmallImage = CType(resources.GetObject("MenuDecimal3Comma.SmallImage"), System.Drawing.Image)
        Me.MenuDecimal3Comma.Text = "1,000.123"
        'MenuDecimal0
        Me.MenuDecimal0.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDecimal0.Image = CType(resources.GetObject("MenuDecimal0.Image"), System.Drawing.Image)
        Me.MenuDecimal0.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal0.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal0.SmallImage = CType(resources.GetObject("MenuDecimal0.SmallImage"), System.Drawing.Image)
        Me.MenuDecimal0.Text = "1000"
        'MenuDecimal0Comma
        Me.MenuDecimal0Comma.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDecimal0Comma.Image = CType(resources.GetObject("MenuDecimal0Comma.Image"), System.Drawing.Image)
        Me.MenuDecimal0Comma.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal0Comma.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal0Comma.SmallImage = CType(resources.GetObject("MenuDecimal0Comma.SmallImage"), System.Drawing.Image)
        Me.MenuDecimal0Comma.Text = "1,000"
        'MenuDateSetting
        Me.MenuDateSetting.DropDownItems.Add(Me.MenuDate1)
        Me.MenuDateSetting.DropDownItems.Add(Me.MenuDate2)
        Me.MenuDateSetting.DropDownItems.Add(Me.MenuDate3)
        Me.MenuDateSetting.DropDownItems.Add(Me.MenuDate4)
        Me.MenuDateSetting.Image = My.Resources.Resources.MIS2
        Me.MenuDateSetting.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDateSetting.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDateSetting.SmallImage = CType(resources.GetObject("MenuDateSetting.SmallImage"), System.Drawing.Image)
        Me.MenuDateSetting.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.MenuDateSetting.Text = "Date"
        'MenuDate1
        Me.MenuDate1.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDate1.Image = CType(resources.GetObject("MenuDate1.Image"), System.Drawing.Image)
        Me.MenuDate1.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDate1.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDate1.SmallImage = CType(resources.GetObject("MenuDate1.SmallImage"), System.Drawing.Image)
        Me.MenuDate1.Text = "DD MONTH YEAR"
        'MenuDate2
        Me.MenuDate2.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDate2.Image = CType(resources.GetObject("MenuDate2.Image"), System.Drawing.Image)
        Me.MenuDate2.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDate2.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDate2.SmallImage = CType(resources.GetObject("MenuDate2.SmallImage"), System.Drawing.Image)
        Me.MenuDate2.Text = "DD-MM-YYYY"
        'MenuDate3
        Me.MenuDate3.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDate3.Image = CType(resources.GetObject("MenuDate3.Image"), System.Drawing.Image)
        Me.MenuDate3.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDate3.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDate3.SmallImage = CType(resources.GetObject("MenuDate3.SmallImage"), System.Drawing.Image)
        Me.MenuDate3.Text = "MM-DD-YYYY"
        'MenuDate4
        Me.MenuDate4.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDate4.Image = CType(resources.GetObject("MenuDate4.Image"), System.Drawing.Image)
        Me.MenuDate4.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDate4.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDate4.SmallImage = CType(resources.GetObject("MenuDate4.SmallImage"), System.Drawing.Image)
        Me.MenuDate4.Text = "DD/MM/YYYY"
        'Mnu_FilterOptions
        Me.Mnu_FilterOptions.DropDownItems.Add(Me.Mnu_FilterANDCase)
        Me.Mnu_FilterOptions.DropDownItems.Add(Me.Mnu_FilterORCase)
        Me.Mnu_FilterOptions.Image = My.Resources.Resources.Filter_options_icon
        Me.Mnu_FilterOptions.MaximumSize = New System.Drawing.Size(0, 0)
        Me.Mnu_FilterOptions.MinimumSize = New System.Drawing.Size(0, 0)
        Me.Mnu_FilterOptions.SmallImage = CType(resources.GetObject("Mnu_FilterOptions.SmallImage"), System.Drawing.Image)
        Me.Mnu_FilterOptions.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.Mnu_FilterOptions.Text = "Filter Options"
        'Mnu_FilterANDCase
        Me.Mnu_FilterANDCase.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.Mnu_FilterANDCase.Image = CType(resources.GetObject("Mnu_FilterANDCase.Image"), System.Drawing.Image)
        Me.Mnu_FilterANDCase.MaximumSize = New System.Drawing.Size(0, 0)
        Me.Mnu_FilterANDCase.MinimumSize = New System.Drawing.Size(0, 0)
        Me.Mnu_FilterANDCase.SmallImage = CType(resources.GetObject("Mnu_FilterANDCase.SmallImage"), System.Drawing.Image)
        Me.Mnu_FilterANDCase.Text = "AND Condition"
        'Mnu_FilterORCase
        Me.Mnu_FilterORCase.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.Mnu_FilterORCase.Image = CType(resources.GetObject("Mnu_FilterORCase.Image"), System.Drawing.Image)
        Me.Mnu_FilterORCase.MaximumSize = New System.Drawing.Size(0, 0)
        Me.Mnu_FilterORCase.MinimumSize = New System.Drawing.Size(0, 0)
        Me.Mnu_FilterORCase.SmallImage = CType(resources.GetObject("Mnu_FilterORCase.SmallImage"), System.Drawing.Image)
        Me.Mnu_FilterORCase.Text = "OR Condition"
        'RibbonPanel_ReportPrint
        Me.RibbonPanel_ReportPrint.Items.Add(Me.Mnu_Print)
        Me.RibbonPanel_ReportPrint.Text = "Reports"
        'Mnu_Print
        Me.Mnu_Print.Image = My.Resources.Resources.printpreview32
        Me.Mnu_Print.MaximumSize = New System.Drawing.Size(0, 0)
        Me.Mnu_Print.MinimumSize = New System.Drawing.Size(0, 0)
        Me.Mnu_Print.SmallImage = CType(resources.GetObject("Mnu_Print.SmallImage"), System.Drawing.Image)
        Me.Mnu_Print.Text = "Print Preview"
        'RibbonPanelClose
        Me.RibbonPanelClose.Items.Add(Me.MenuClose)
        Me.RibbonPanelClose.Text = "Close"
        'MenuClose
        Me.MenuClose.Image = My.Resources.Resources.Delete
        Me.MenuClose.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuClose.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuClose.SmallImage = CType(resources.GetObject("MenuClose.SmallImage"), System.Drawing.Image)
        Me.MenuClose.Text = "Close"
        'RibbonTabHelp
        Me.RibbonTabHelp.Panels.Add(Me.RibbonPanelHelp)
        Me.RibbonTabHelp.Panels.Add(Me.RibbonPanelOnline)
        Me.RibbonTabHelp.Panels.Add(Me.RibbonPanel1)
        Me.RibbonTabHelp.Text = "Help"
        'RibbonPanelHelp
        Me.RibbonPanelHelp.Items.Add(Me.MenuHelpContents)
        Me.RibbonPanelHelp.Items.Add(Me.MenuHelpIndex)
        Me.RibbonPanelHelp.Items.Add(Me.MenuHelpSearch)
        Me.RibbonPanelHelp.Text = "Help"
        'MenuHelpContents
        Me.MenuHelpContents.Image = My.Resources.Resources.HelpCOntents
        Me.MenuHelpContents.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuHelpContents.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuHelpContents.SmallImage = CType(resources.GetObject("MenuHelpContents.SmallImage"), System.Drawing.Image)
        Me.MenuHelpContents.Text = "Contents"
        'MenuHelpIndex
        Me.MenuHelpIndex.Image = My.Resources.Resources.HelpIndex
        Me.MenuHelpIndex.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuHelpIndex.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuHelpIndex.SmallImage = CType(resources.GetObject("MenuHelpIndex.SmallImage"), System.Drawing.Image)
        Me.MenuHelpIndex.Text = "Index"
        'MenuHelpSearch
        Me.MenuHelpSearch.Image = My.Resources.Resources.HelpSearch2
        Me.MenuHelpSearch.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuHelpSearch.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuHelpSearch.SmallImage = CType(resources.GetObject("MenuHelpSearch.SmallImage"), System.Drawing.Image)
        Me.MenuHelpSearch.Text = "Search"
        'RibbonPanelOnline
        Me.RibbonPanelOnline.Items.Add(Me.MenuFAQ)
        Me.RibbonPanelOnline.Items.Add(Me.MenuSupport)
        Me.RibbonPanelOnline.Items.Add(Me.MenuFeedback)
        Me.RibbonPanelOnline.Items.Add(Me.MenuContactUs)
        Me.RibbonPanelOnline.Text = "Online"
        'MenuFAQ
        Me.MenuFAQ.Image = My.Resources.Resources.FAQ2
        Me.MenuFAQ.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuFAQ.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuFAQ.SmallImage = CType(resources.GetObject("MenuFAQ.SmallImage"), System.Drawing.Image)
        Me.MenuFAQ.Text = "FAQ"
        'MenuSupport
        Me.MenuSupport.Image = My.Resources.Resources.OnlineSupport2
        Me.MenuSupport.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuSupport.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuSupport.SmallImage = CType(resources.GetObject("MenuSupport.SmallImage"), System.Drawing.Image)
        Me.MenuSupport.Text = "Support"
        'MenuFeedback
        Me.MenuFeedback.Image = My.Resources.Resources.Feedback2
        Me.MenuFeedback.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuFeedback.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuFeedback.SmallImage = CType(resources.GetObject("MenuFeedback.SmallImage"), System.Drawing.Image)
        Me.MenuFeedback.Text = "Feedback"
        'MenuContactUs
        Me.MenuContactUs.Image = My.Resources.Resources.ContactUs2
        Me.MenuContactUs.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuContactUs.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuContactUs.SmallImage = CType(resources.GetObject("MenuContactUs.SmallImage"), System.Drawing.Image)
        Me.MenuContactUs.Text = "Contact Us"
        'RibbonPanel1
        Me.RibbonPanel1.Items.Add(Me.MenuAboutUs)
        Me.RibbonPanel1.Text = "About Us"
        'MenuAboutUs
        Me.MenuAboutUs.Image = My.Resources.Resources.AboutUs1
        Me.MenuAboutUs.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuAboutUs.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuAboutUs.SmallImage = CType(resources.GetObject("MenuAboutUs.SmallImage"), System.Drawing.Image)
        Me.MenuAboutUs.Text = "About Us"
        'DataGridFilterExtender1
        Me.DataGridFilterExtender1.AutoAdjustGridPosition = True
        Me.DataGridFilterExtender1.DataGridView = Nothing
        DefaultGridFilterFactory1.CreateDistinctGridFilters = False
        DefaultGridFilterFactory1.DefaultGridFilterType = GetType(GridViewExtensions.GridFilters.TextGridFilter)
        DefaultGridFilterFactory1.DefaultShowDateInBetweenOperator = False
        DefaultGridFilterFactory1.DefaultShowNumericInBetweenOperator = False
        DefaultGridFilterFactory1.HandleEnumerationTypes = True
        DefaultGridFilterFactory1.MaximumDistinctValues = 20
        Me.DataGridFilterExtender1.FilterFactory = DefaultGridFilterFactory1
        Me.DataGridFilterExtender1.FilterText = ""
        Me.DataGridFilterExtender1.FilterTextVisible = False
        'FrmResultMain
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(963, 589)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "FrmResultMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Result Form"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridFilterExtender1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
