Partial Class FrmResultNew1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmResultNew1))
        Dim ChartArea14 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend14 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series14 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.RibbonTab1 = New System.Windows.Forms.RibbonTab()
        Me.RibbonPanel1 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonPanel2 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonPanel3 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonPanel4 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonPanel5 = New System.Windows.Forms.RibbonPanel()
        Me.RibbonTab2 = New System.Windows.Forms.RibbonTab()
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
        Me.RibbonPanelAboutUs = New System.Windows.Forms.RibbonPanel()
        Me.MenuAboutUs = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanelClose = New System.Windows.Forms.RibbonPanel()
        Me.MenuClose = New System.Windows.Forms.RibbonButton()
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
        Me.Ribbon1 = New System.Windows.Forms.Ribbon()
        Me.RibbonSeparator1 = New System.Windows.Forms.RibbonSeparator()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.Results = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnCharttwoMagnify = New System.Windows.Forms.Button()
        Me.btnCharttwoCopy = New System.Windows.Forms.Button()
        Me.chkLabels = New System.Windows.Forms.CheckBox()
        Me.btnCharttwoSave = New System.Windows.Forms.Button()
        Me.cbogrpBy = New System.Windows.Forms.ComboBox()
        Me.LblGrpBy = New System.Windows.Forms.Label()
        Me.grpTrendLabels = New System.Windows.Forms.GroupBox()
        Me.lblMapVal = New System.Windows.Forms.Label()
        Me.lblMape = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblRefField = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblTrendModel = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblTrendFiles = New System.Windows.Forms.Label()
        Me.Chart2 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblRecords = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblCondition = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStat = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TabControl1.SuspendLayout()
        Me.Results.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grpTrendLabels.SuspendLayout()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RibbonTab1
        '
        Me.RibbonTab1.Panels.Add(Me.RibbonPanel1)
        Me.RibbonTab1.Panels.Add(Me.RibbonPanel2)
        Me.RibbonTab1.Panels.Add(Me.RibbonPanel3)
        Me.RibbonTab1.Panels.Add(Me.RibbonPanel4)
        Me.RibbonTab1.Panels.Add(Me.RibbonPanel5)
        Me.RibbonTab1.Text = "File"
        '
        'RibbonPanel1
        '
        Me.RibbonPanel1.Text = "File"
        '
        'RibbonPanel2
        '
        Me.RibbonPanel2.Text = "Edit"
        '
        'RibbonPanel3
        '
        Me.RibbonPanel3.Text = "Sampling"
        '
        'RibbonPanel4
        '
        Me.RibbonPanel4.Text = "Setting"
        '
        'RibbonPanel5
        '
        Me.RibbonPanel5.Text = "Close"
        '
        'RibbonTab2
        '
        Me.RibbonTab2.Text = "Help"
        '
        'RibbonTabHelp
        '
        Me.RibbonTabHelp.Panels.Add(Me.RibbonPanelHelp)
        Me.RibbonTabHelp.Panels.Add(Me.RibbonPanelOnline)
        Me.RibbonTabHelp.Panels.Add(Me.RibbonPanelAboutUs)
        Me.RibbonTabHelp.Text = "Help"
        '
        'RibbonPanelHelp
        '
        Me.RibbonPanelHelp.Items.Add(Me.MenuHelpContents)
        Me.RibbonPanelHelp.Items.Add(Me.MenuHelpIndex)
        Me.RibbonPanelHelp.Items.Add(Me.MenuHelpSearch)
        Me.RibbonPanelHelp.Text = "Help"
        '
        'MenuHelpContents
        '
        Me.MenuHelpContents.Image = My.Resources.Resources.HelpCOntents1
        Me.MenuHelpContents.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuHelpContents.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuHelpContents.SmallImage = CType(resources.GetObject("MenuHelpContents.SmallImage"), System.Drawing.Image)
        Me.MenuHelpContents.Text = "Contents"
        Me.MenuHelpContents.ToolTip = "Help Contents"
        '
        'MenuHelpIndex
        '
        Me.MenuHelpIndex.Image = My.Resources.Resources.HelpIndex1
        Me.MenuHelpIndex.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuHelpIndex.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuHelpIndex.SmallImage = CType(resources.GetObject("MenuHelpIndex.SmallImage"), System.Drawing.Image)
        Me.MenuHelpIndex.Text = "Index"
        Me.MenuHelpIndex.ToolTip = "Help Index"
        '
        'MenuHelpSearch
        '
        Me.MenuHelpSearch.Image = My.Resources.Resources.HelpSearch2
        Me.MenuHelpSearch.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuHelpSearch.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuHelpSearch.SmallImage = CType(resources.GetObject("MenuHelpSearch.SmallImage"), System.Drawing.Image)
        Me.MenuHelpSearch.Text = "Search"
        Me.MenuHelpSearch.ToolTip = "Help Search"
        '
        'RibbonPanelOnline
        '
        Me.RibbonPanelOnline.Items.Add(Me.MenuFAQ)
        Me.RibbonPanelOnline.Items.Add(Me.MenuSupport)
        Me.RibbonPanelOnline.Items.Add(Me.MenuFeedback)
        Me.RibbonPanelOnline.Items.Add(Me.MenuContactUs)
        Me.RibbonPanelOnline.Text = "Online"
        '
        'MenuFAQ
        '
        Me.MenuFAQ.Image = My.Resources.Resources.FAQ1
        Me.MenuFAQ.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuFAQ.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuFAQ.SmallImage = CType(resources.GetObject("MenuFAQ.SmallImage"), System.Drawing.Image)
        Me.MenuFAQ.Text = "FAQ"
        Me.MenuFAQ.ToolTip = "FAQ"
        '
        'MenuSupport
        '
        Me.MenuSupport.Image = My.Resources.Resources.OnlineSupport1
        Me.MenuSupport.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuSupport.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuSupport.SmallImage = CType(resources.GetObject("MenuSupport.SmallImage"), System.Drawing.Image)
        Me.MenuSupport.Text = "Support"
        Me.MenuSupport.ToolTip = "Support"
        '
        'MenuFeedback
        '
        Me.MenuFeedback.Image = My.Resources.Resources.Feedback1
        Me.MenuFeedback.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuFeedback.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuFeedback.SmallImage = CType(resources.GetObject("MenuFeedback.SmallImage"), System.Drawing.Image)
        Me.MenuFeedback.Text = "Feedback"
        Me.MenuFeedback.ToolTip = "Feedback"
        '
        'MenuContactUs
        '
        Me.MenuContactUs.Image = My.Resources.Resources.ContactUs2
        Me.MenuContactUs.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuContactUs.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuContactUs.SmallImage = CType(resources.GetObject("MenuContactUs.SmallImage"), System.Drawing.Image)
        Me.MenuContactUs.Text = "Contact Us"
        Me.MenuContactUs.ToolTip = "Contact Us"
        '
        'RibbonPanelAboutUs
        '
        Me.RibbonPanelAboutUs.Items.Add(Me.MenuAboutUs)
        Me.RibbonPanelAboutUs.Text = "About"
        '
        'MenuAboutUs
        '
        Me.MenuAboutUs.Image = My.Resources.Resources.AboutUs1
        Me.MenuAboutUs.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuAboutUs.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuAboutUs.SmallImage = CType(resources.GetObject("MenuAboutUs.SmallImage"), System.Drawing.Image)
        Me.MenuAboutUs.Text = "About Us"
        Me.MenuAboutUs.ToolTip = "About Us"
        '
        'RibbonPanelClose
        '
        Me.RibbonPanelClose.Items.Add(Me.MenuClose)
        Me.RibbonPanelClose.Text = "Close"
        '
        'MenuClose
        '
        Me.MenuClose.Image = My.Resources.Resources.Delete
        Me.MenuClose.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuClose.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuClose.SmallImage = CType(resources.GetObject("MenuClose.SmallImage"), System.Drawing.Image)
        Me.MenuClose.Text = "Close"
        Me.MenuClose.ToolTip = "Close"
        '
        'RibbonTabFile
        '
        Me.RibbonTabFile.Panels.Add(Me.RibbonPanelFile)
        Me.RibbonTabFile.Panels.Add(Me.RibbonPanelEdit)
        Me.RibbonTabFile.Panels.Add(Me.RibbonPanelSampling)
        Me.RibbonTabFile.Panels.Add(Me.RibbonPanelSetting)
        Me.RibbonTabFile.Panels.Add(Me.RibbonPanelClose)
        Me.RibbonTabFile.Text = "File"
        '
        'RibbonPanelFile
        '
        Me.RibbonPanelFile.Items.Add(Me.MenuSaveAs)
        Me.RibbonPanelFile.Items.Add(Me.MenuExcel)
        Me.RibbonPanelFile.Text = "File"
        '
        'MenuSaveAs
        '
        Me.MenuSaveAs.Image = My.Resources.Resources.save32
        Me.MenuSaveAs.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuSaveAs.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuSaveAs.SmallImage = CType(resources.GetObject("MenuSaveAs.SmallImage"), System.Drawing.Image)
        Me.MenuSaveAs.Text = "Save As"
        Me.MenuSaveAs.ToolTip = "Save As"
        Me.MenuSaveAs.ToolTipTitle = "Save As"
        '
        'MenuExcel
        '
        Me.MenuExcel.Image = My.Resources.Resources.excel
        Me.MenuExcel.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuExcel.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuExcel.SmallImage = CType(resources.GetObject("MenuExcel.SmallImage"), System.Drawing.Image)
        Me.MenuExcel.Text = "Excel"
        Me.MenuExcel.ToolTip = "Excel View"
        '
        'RibbonPanelEdit
        '
        Me.RibbonPanelEdit.Items.Add(Me.MenuCopy)
        Me.RibbonPanelEdit.Items.Add(Me.MenuSelectAll)
        Me.RibbonPanelEdit.Text = "Edit"
        '
        'MenuCopy
        '
        Me.MenuCopy.Image = My.Resources.Resources.Copy_32
        Me.MenuCopy.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuCopy.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuCopy.SmallImage = CType(resources.GetObject("MenuCopy.SmallImage"), System.Drawing.Image)
        Me.MenuCopy.Text = "Copy"
        Me.MenuCopy.ToolTip = "Copy"
        '
        'MenuSelectAll
        '
        Me.MenuSelectAll.Image = My.Resources.Resources.Select_All
        Me.MenuSelectAll.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuSelectAll.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuSelectAll.SmallImage = CType(resources.GetObject("MenuSelectAll.SmallImage"), System.Drawing.Image)
        Me.MenuSelectAll.Text = "Select All"
        Me.MenuSelectAll.ToolTip = "Select All"
        '
        'RibbonPanelSampling
        '
        Me.RibbonPanelSampling.Items.Add(Me.MenuSampling)
        Me.RibbonPanelSampling.Text = "Sampling"
        '
        'MenuSampling
        '
        Me.MenuSampling.Image = My.Resources.Resources.addons32
        Me.MenuSampling.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuSampling.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuSampling.SmallImage = CType(resources.GetObject("MenuSampling.SmallImage"), System.Drawing.Image)
        Me.MenuSampling.Text = "Sampling"
        Me.MenuSampling.ToolTip = "Sampling"
        '
        'RibbonPanelSetting
        '
        Me.RibbonPanelSetting.Items.Add(Me.Menu_NumberSetting)
        Me.RibbonPanelSetting.Items.Add(Me.MenuDateSetting)
        Me.RibbonPanelSetting.Text = "Setting"
        '
        'Menu_NumberSetting
        '
        Me.Menu_NumberSetting.DropDownItems.Add(Me.MenuDecimal2)
        Me.Menu_NumberSetting.DropDownItems.Add(Me.MenuDecimal2Comma)
        Me.Menu_NumberSetting.DropDownItems.Add(Me.MenuDecimal3)
        Me.Menu_NumberSetting.DropDownItems.Add(Me.MenuDecimal3Comma)
        Me.Menu_NumberSetting.DropDownItems.Add(Me.MenuDecimal0)
        Me.Menu_NumberSetting.DropDownItems.Add(Me.MenuDecimal0Comma)
        Me.Menu_NumberSetting.Image = My.Resources.Resources.MUS1
        Me.Menu_NumberSetting.MaximumSize = New System.Drawing.Size(0, 0)
        Me.Menu_NumberSetting.MinimumSize = New System.Drawing.Size(0, 0)
        Me.Menu_NumberSetting.SmallImage = CType(resources.GetObject("Menu_NumberSetting.SmallImage"), System.Drawing.Image)
        Me.Menu_NumberSetting.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.Menu_NumberSetting.Text = "Number "
        '
        'MenuDecimal2
        '
        Me.MenuDecimal2.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDecimal2.Image = CType(resources.GetObject("MenuDecimal2.Image"), System.Drawing.Image)
        Me.MenuDecimal2.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal2.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal2.SmallImage = CType(resources.GetObject("MenuDecimal2.SmallImage"), System.Drawing.Image)
        Me.MenuDecimal2.Text = "1000.12"
        '
        'MenuDecimal2Comma
        '
        Me.MenuDecimal2Comma.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDecimal2Comma.Image = CType(resources.GetObject("MenuDecimal2Comma.Image"), System.Drawing.Image)
        Me.MenuDecimal2Comma.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal2Comma.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal2Comma.SmallImage = CType(resources.GetObject("MenuDecimal2Comma.SmallImage"), System.Drawing.Image)
        Me.MenuDecimal2Comma.Text = "1,000.12"
        '
        'MenuDecimal3
        '
        Me.MenuDecimal3.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDecimal3.Image = CType(resources.GetObject("MenuDecimal3.Image"), System.Drawing.Image)
        Me.MenuDecimal3.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal3.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal3.SmallImage = CType(resources.GetObject("MenuDecimal3.SmallImage"), System.Drawing.Image)
        Me.MenuDecimal3.Text = "1000.123"
        '
        'MenuDecimal3Comma
        '
        Me.MenuDecimal3Comma.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDecimal3Comma.Image = CType(resources.GetObject("MenuDecimal3Comma.Image"), System.Drawing.Image)
        Me.MenuDecimal3Comma.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal3Comma.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal3Comma.SmallImage = CType(resources.GetObject("MenuDecimal3Comma.SmallImage"), System.Drawing.Image)
        Me.MenuDecimal3Comma.Text = "1,000.123"
        '
        'MenuDecimal0
        '
        Me.MenuDecimal0.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDecimal0.Image = CType(resources.GetObject("MenuDecimal0.Image"), System.Drawing.Image)
        Me.MenuDecimal0.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal0.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal0.SmallImage = CType(resources.GetObject("MenuDecimal0.SmallImage"), System.Drawing.Image)
        Me.MenuDecimal0.Text = "1000"
        '
        'MenuDecimal0Comma
        '
        Me.MenuDecimal0Comma.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDecimal0Comma.Image = CType(resources.GetObject("MenuDecimal0Comma.Image"), System.Drawing.Image)
        Me.MenuDecimal0Comma.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal0Comma.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal0Comma.SmallImage = CType(resources.GetObject("MenuDecimal0Comma.SmallImage"), System.Drawing.Image)
        Me.MenuDecimal0Comma.Text = "1,000"
        '
        'MenuDateSetting
        '
        Me.MenuDateSetting.DropDownItems.Add(Me.MenuDate1)
        Me.MenuDateSetting.DropDownItems.Add(Me.MenuDate2)
        Me.MenuDateSetting.DropDownItems.Add(Me.MenuDate3)
        Me.MenuDateSetting.DropDownItems.Add(Me.MenuDate4)
        Me.MenuDateSetting.Image = My.Resources.Resources.MIS2
        Me.MenuDateSetting.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDateSetting.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDateSetting.SmallImage = CType(resources.GetObject("MenuDateSetting.SmallImage"), System.Drawing.Image)
        Me.MenuDateSetting.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.MenuDateSetting.Text = "Date "
        '
        'MenuDate1
        '
        Me.MenuDate1.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDate1.Image = CType(resources.GetObject("MenuDate1.Image"), System.Drawing.Image)
        Me.MenuDate1.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDate1.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDate1.SmallImage = CType(resources.GetObject("MenuDate1.SmallImage"), System.Drawing.Image)
        Me.MenuDate1.Text = "DD MONTH YEAR"
        '
        'MenuDate2
        '
        Me.MenuDate2.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDate2.Image = CType(resources.GetObject("MenuDate2.Image"), System.Drawing.Image)
        Me.MenuDate2.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDate2.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDate2.SmallImage = CType(resources.GetObject("MenuDate2.SmallImage"), System.Drawing.Image)
        Me.MenuDate2.Text = "DD-MM-YYYY"
        '
        'MenuDate3
        '
        Me.MenuDate3.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDate3.Image = CType(resources.GetObject("MenuDate3.Image"), System.Drawing.Image)
        Me.MenuDate3.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDate3.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDate3.SmallImage = CType(resources.GetObject("MenuDate3.SmallImage"), System.Drawing.Image)
        Me.MenuDate3.Text = "MM-DD-YYYY"
        '
        'MenuDate4
        '
        Me.MenuDate4.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDate4.Image = CType(resources.GetObject("MenuDate4.Image"), System.Drawing.Image)
        Me.MenuDate4.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDate4.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDate4.SmallImage = CType(resources.GetObject("MenuDate4.SmallImage"), System.Drawing.Image)
        Me.MenuDate4.Text = "DD/MM/YYYY"
        '
        'Ribbon1
        '
        Me.Ribbon1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Ribbon1.Location = New System.Drawing.Point(0, 0)
        Me.Ribbon1.Minimized = False
        Me.Ribbon1.Name = "Ribbon1"
        '
        '
        '
        Me.Ribbon1.OrbDropDown.BorderRoundness = 8
        Me.Ribbon1.OrbDropDown.Location = New System.Drawing.Point(0, 0)
        Me.Ribbon1.OrbDropDown.MenuItems.Add(Me.RibbonSeparator1)
        Me.Ribbon1.OrbDropDown.Name = ""
        Me.Ribbon1.OrbDropDown.Size = New System.Drawing.Size(527, 75)
        Me.Ribbon1.OrbDropDown.TabIndex = 0
        Me.Ribbon1.OrbImage = Nothing
        Me.Ribbon1.OrbVisible = False
        Me.Ribbon1.Size = New System.Drawing.Size(898, 138)
        Me.Ribbon1.TabIndex = 6
        Me.Ribbon1.Tabs.Add(Me.RibbonTabFile)
        Me.Ribbon1.Tabs.Add(Me.RibbonTabHelp)
        Me.Ribbon1.TabsMargin = New System.Windows.Forms.Padding(12, 26, 20, 0)
        Me.Ribbon1.Text = "Ribbon1"
        '
        'TabControl1
        '
        Me.TabControl1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl1.Controls.Add(Me.Results)
        Me.TabControl1.Controls.Add(Me.TabPage1)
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
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(3, 11)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(892, 382)
        Me.TabControl1.TabIndex = 17
        '
        'Results
        '
        Me.Results.Controls.Add(Me.TableLayoutPanel1)
        Me.Results.Location = New System.Drawing.Point(4, 4)
        Me.Results.Name = "Results"
        Me.Results.Padding = New System.Windows.Forms.Padding(3)
        Me.Results.Size = New System.Drawing.Size(884, 351)
        Me.Results.TabIndex = 0
        Me.Results.Text = "Results"
        Me.Results.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.DataGridView1, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(878, 345)
        Me.TableLayoutPanel1.TabIndex = 14
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 35)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(872, 307)
        Me.DataGridView1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.SplitContainer2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(884, 351)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "Chart"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.GroupBox2)
        Me.SplitContainer2.Panel1.Controls.Add(Me.grpTrendLabels)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.Chart2)
        Me.SplitContainer2.Size = New System.Drawing.Size(878, 345)
        Me.SplitContainer2.SplitterDistance = 292
        Me.SplitContainer2.TabIndex = 40
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnCharttwoMagnify)
        Me.GroupBox2.Controls.Add(Me.btnCharttwoCopy)
        Me.GroupBox2.Controls.Add(Me.chkLabels)
        Me.GroupBox2.Controls.Add(Me.btnCharttwoSave)
        Me.GroupBox2.Controls.Add(Me.cbogrpBy)
        Me.GroupBox2.Controls.Add(Me.LblGrpBy)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 172)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(284, 176)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        '
        'btnCharttwoMagnify
        '
        Me.btnCharttwoMagnify.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCharttwoMagnify.Location = New System.Drawing.Point(96, 82)
        Me.btnCharttwoMagnify.Name = "btnCharttwoMagnify"
        Me.btnCharttwoMagnify.Size = New System.Drawing.Size(102, 23)
        Me.btnCharttwoMagnify.TabIndex = 68
        Me.btnCharttwoMagnify.Text = "Magnify Chart"
        Me.btnCharttwoMagnify.UseVisualStyleBackColor = True
        '
        'btnCharttwoCopy
        '
        Me.btnCharttwoCopy.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCharttwoCopy.Location = New System.Drawing.Point(96, 140)
        Me.btnCharttwoCopy.Name = "btnCharttwoCopy"
        Me.btnCharttwoCopy.Size = New System.Drawing.Size(102, 23)
        Me.btnCharttwoCopy.TabIndex = 67
        Me.btnCharttwoCopy.Text = "Copy Chart"
        Me.btnCharttwoCopy.UseVisualStyleBackColor = True
        '
        'chkLabels
        '
        Me.chkLabels.AutoSize = True
        Me.chkLabels.Checked = True
        Me.chkLabels.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLabels.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkLabels.Location = New System.Drawing.Point(96, 49)
        Me.chkLabels.Name = "chkLabels"
        Me.chkLabels.Size = New System.Drawing.Size(84, 17)
        Me.chkLabels.TabIndex = 65
        Me.chkLabels.Text = "Point Labels"
        Me.chkLabels.UseVisualStyleBackColor = True
        '
        'btnCharttwoSave
        '
        Me.btnCharttwoSave.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCharttwoSave.Location = New System.Drawing.Point(96, 111)
        Me.btnCharttwoSave.Name = "btnCharttwoSave"
        Me.btnCharttwoSave.Size = New System.Drawing.Size(102, 23)
        Me.btnCharttwoSave.TabIndex = 66
        Me.btnCharttwoSave.Text = "Save Chart"
        Me.btnCharttwoSave.UseVisualStyleBackColor = True
        '
        'cbogrpBy
        '
        Me.cbogrpBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbogrpBy.FormattingEnabled = True
        Me.cbogrpBy.Location = New System.Drawing.Point(96, 22)
        Me.cbogrpBy.Name = "cbogrpBy"
        Me.cbogrpBy.Size = New System.Drawing.Size(168, 21)
        Me.cbogrpBy.TabIndex = 1
        '
        'LblGrpBy
        '
        Me.LblGrpBy.AutoSize = True
        Me.LblGrpBy.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LblGrpBy.Location = New System.Drawing.Point(15, 25)
        Me.LblGrpBy.Name = "LblGrpBy"
        Me.LblGrpBy.Size = New System.Drawing.Size(53, 13)
        Me.LblGrpBy.TabIndex = 0
        Me.LblGrpBy.Text = "Audit Unit"
        '
        'grpTrendLabels
        '
        Me.grpTrendLabels.Controls.Add(Me.lblMapVal)
        Me.grpTrendLabels.Controls.Add(Me.lblMape)
        Me.grpTrendLabels.Controls.Add(Me.Label9)
        Me.grpTrendLabels.Controls.Add(Me.lblRefField)
        Me.grpTrendLabels.Controls.Add(Me.Label7)
        Me.grpTrendLabels.Controls.Add(Me.lblTrendModel)
        Me.grpTrendLabels.Controls.Add(Me.Label6)
        Me.grpTrendLabels.Controls.Add(Me.lblTrendFiles)
        Me.grpTrendLabels.Location = New System.Drawing.Point(6, 16)
        Me.grpTrendLabels.Name = "grpTrendLabels"
        Me.grpTrendLabels.Size = New System.Drawing.Size(284, 150)
        Me.grpTrendLabels.TabIndex = 1
        Me.grpTrendLabels.TabStop = False
        '
        'lblMapVal
        '
        Me.lblMapVal.AutoSize = True
        Me.lblMapVal.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMapVal.Location = New System.Drawing.Point(122, 90)
        Me.lblMapVal.Name = "lblMapVal"
        Me.lblMapVal.Size = New System.Drawing.Size(0, 13)
        Me.lblMapVal.TabIndex = 7
        '
        'lblMape
        '
        Me.lblMape.AutoSize = True
        Me.lblMape.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMape.Location = New System.Drawing.Point(15, 90)
        Me.lblMape.Name = "lblMape"
        Me.lblMape.Size = New System.Drawing.Size(37, 13)
        Me.lblMape.TabIndex = 6
        Me.lblMape.Text = "MAPE"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(122, 125)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(0, 13)
        Me.Label9.TabIndex = 5
        '
        'lblRefField
        '
        Me.lblRefField.AutoSize = True
        Me.lblRefField.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblRefField.Location = New System.Drawing.Point(15, 125)
        Me.lblRefField.Name = "lblRefField"
        Me.lblRefField.Size = New System.Drawing.Size(82, 13)
        Me.lblRefField.TabIndex = 4
        Me.lblRefField.Text = "Reference Field"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(122, 59)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(0, 13)
        Me.Label7.TabIndex = 3
        '
        'lblTrendModel
        '
        Me.lblTrendModel.AutoSize = True
        Me.lblTrendModel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTrendModel.Location = New System.Drawing.Point(15, 59)
        Me.lblTrendModel.Name = "lblTrendModel"
        Me.lblTrendModel.Size = New System.Drawing.Size(67, 13)
        Me.lblTrendModel.TabIndex = 2
        Me.lblTrendModel.Text = "Trend Model"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(122, 26)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(0, 13)
        Me.Label6.TabIndex = 1
        '
        'lblTrendFiles
        '
        Me.lblTrendFiles.AutoSize = True
        Me.lblTrendFiles.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTrendFiles.Location = New System.Drawing.Point(15, 26)
        Me.lblTrendFiles.Name = "lblTrendFiles"
        Me.lblTrendFiles.Size = New System.Drawing.Size(60, 13)
        Me.lblTrendFiles.TabIndex = 0
        Me.lblTrendFiles.Text = "Trend Field"
        '
        'Chart2
        '
        Me.Chart2.BackSecondaryColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        ChartArea14.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        ChartArea14.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.HorizontalCenter
        ChartArea14.BackHatchStyle = System.Windows.Forms.DataVisualization.Charting.ChartHatchStyle.Percent50
        ChartArea14.BorderColor = System.Drawing.Color.Gainsboro
        ChartArea14.Name = "ChartArea1"
        Me.Chart2.ChartAreas.Add(ChartArea14)
        Me.Chart2.Dock = System.Windows.Forms.DockStyle.Fill
        Legend14.Name = "Legend1"
        Me.Chart2.Legends.Add(Legend14)
        Me.Chart2.Location = New System.Drawing.Point(0, 0)
        Me.Chart2.Name = "Chart2"
        Series14.ChartArea = "ChartArea1"
        Series14.Legend = "Legend1"
        Series14.Name = "Series1"
        Me.Chart2.Series.Add(Series14)
        Me.Chart2.Size = New System.Drawing.Size(582, 345)
        Me.Chart2.TabIndex = 1
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TabControl1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.StatusStrip1, 0, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 138)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(898, 423)
        Me.TableLayoutPanel2.TabIndex = 18
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblRecords, Me.lblCondition, Me.lblStat})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 396)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(115, 22)
        Me.StatusStrip1.TabIndex = 19
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblRecords
        '
        Me.lblRecords.Name = "lblRecords"
        Me.lblRecords.Size = New System.Drawing.Size(0, 17)
        '
        'lblCondition
        '
        Me.lblCondition.Name = "lblCondition"
        Me.lblCondition.Size = New System.Drawing.Size(98, 17)
        Me.lblCondition.Text = "Condition : None"
        '
        'lblStat
        '
        Me.lblStat.Name = "lblStat"
        Me.lblStat.Size = New System.Drawing.Size(0, 17)
        '
        'FrmResultNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(898, 561)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.Ribbon1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "FrmResultNew"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Result Form"
        Me.TabControl1.ResumeLayout(False)
        Me.Results.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grpTrendLabels.ResumeLayout(False)
        Me.grpTrendLabels.PerformLayout()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
