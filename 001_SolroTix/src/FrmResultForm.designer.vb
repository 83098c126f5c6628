Partial Class FrmResultForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmResultForm))
        Dim DefaultGridFilterFactory1 As GridViewExtensions.GridFilterFactories.DefaultGridFilterFactory = New GridViewExtensions.GridFilterFactories.DefaultGridFilterFactory()
        Me.Ribbon1 = New System.Windows.Forms.Ribbon()
        Me.RibbonSeparator1 = New System.Windows.Forms.RibbonSeparator()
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
        Me.RibbonPanelAboutUs = New System.Windows.Forms.RibbonPanel()
        Me.MenuAboutUs = New System.Windows.Forms.RibbonButton()
        Me.RibbonTab1 = New System.Windows.Forms.RibbonTab()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.DataGridFilterExtender1 = New GridViewExtensions.DataGridFilterExtender(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblRecords = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStat = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridFilterExtender1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Ribbon1
        '
        resources.ApplyResources(Me.Ribbon1, "Ribbon1")
        Me.Ribbon1.Minimized = False
        Me.Ribbon1.Name = "Ribbon1"
        Me.Ribbon1.OrbDropDown.BorderRoundness = 8
        Me.Ribbon1.OrbDropDown.Location = CType(resources.GetObject("Ribbon1.OrbDropDown.Location"), System.Drawing.Point)
        Me.Ribbon1.OrbDropDown.MenuItems.Add(Me.RibbonSeparator1)
        Me.Ribbon1.OrbDropDown.Name = ""
        Me.Ribbon1.OrbDropDown.Size = CType(resources.GetObject("Ribbon1.OrbDropDown.Size"), System.Drawing.Size)
        Me.Ribbon1.OrbDropDown.TabIndex = CType(resources.GetObject("Ribbon1.OrbDropDown.TabIndex"), Integer)
        Me.Ribbon1.OrbImage = Nothing
        Me.Ribbon1.OrbStyle = System.Windows.Forms.RibbonOrbStyle.Office_2010
        Me.Ribbon1.OrbVisible = False
        Me.Ribbon1.Tabs.Add(Me.RibbonTabFile)
        Me.Ribbon1.Tabs.Add(Me.RibbonTabHelp)
        Me.Ribbon1.Tabs.Add(Me.RibbonTab1)
        Me.Ribbon1.TabsMargin = New System.Windows.Forms.Padding(12, 26, 20, 0)
        Me.Ribbon1.TabSpacing = 8
        '
        'RibbonTabFile
        '
        Me.RibbonTabFile.Panels.Add(Me.RibbonPanelFile)
        Me.RibbonTabFile.Panels.Add(Me.RibbonPanelEdit)
        Me.RibbonTabFile.Panels.Add(Me.RibbonPanelSampling)
        Me.RibbonTabFile.Panels.Add(Me.RibbonPanelSetting)
        Me.RibbonTabFile.Panels.Add(Me.RibbonPanelClose)
        resources.ApplyResources(Me.RibbonTabFile, "RibbonTabFile")
        '
        'RibbonPanelFile
        '
        Me.RibbonPanelFile.Items.Add(Me.MenuSaveAs)
        Me.RibbonPanelFile.Items.Add(Me.MenuExcel)
        resources.ApplyResources(Me.RibbonPanelFile, "RibbonPanelFile")
        '
        'MenuSaveAs
        '
        Me.MenuSaveAs.Image = My.Resources.Resources.save32
        Me.MenuSaveAs.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuSaveAs.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuSaveAs.SmallImage = CType(resources.GetObject("MenuSaveAs.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuSaveAs, "MenuSaveAs")
        Me.MenuSaveAs.ToolTipTitle = "Save As"
        '
        'MenuExcel
        '
        Me.MenuExcel.Image = My.Resources.Resources.excel
        Me.MenuExcel.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuExcel.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuExcel.SmallImage = CType(resources.GetObject("MenuExcel.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuExcel, "MenuExcel")
        '
        'RibbonPanelEdit
        '
        Me.RibbonPanelEdit.Items.Add(Me.MenuCopy)
        Me.RibbonPanelEdit.Items.Add(Me.MenuSelectAll)
        resources.ApplyResources(Me.RibbonPanelEdit, "RibbonPanelEdit")
        '
        'MenuCopy
        '
        Me.MenuCopy.Image = My.Resources.Resources.Copy_32
        Me.MenuCopy.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuCopy.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuCopy.SmallImage = CType(resources.GetObject("MenuCopy.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuCopy, "MenuCopy")
        '
        'MenuSelectAll
        '
        Me.MenuSelectAll.Image = My.Resources.Resources.Select_All
        Me.MenuSelectAll.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuSelectAll.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuSelectAll.SmallImage = CType(resources.GetObject("MenuSelectAll.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuSelectAll, "MenuSelectAll")
        '
        'RibbonPanelSampling
        '
        Me.RibbonPanelSampling.Items.Add(Me.MenuSampling)
        resources.ApplyResources(Me.RibbonPanelSampling, "RibbonPanelSampling")
        '
        'MenuSampling
        '
        Me.MenuSampling.Image = My.Resources.Resources.addons32
        Me.MenuSampling.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuSampling.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuSampling.SmallImage = CType(resources.GetObject("MenuSampling.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuSampling, "MenuSampling")
        '
        'RibbonPanelSetting
        '
        Me.RibbonPanelSetting.Items.Add(Me.Menu_NumberSetting)
        Me.RibbonPanelSetting.Items.Add(Me.MenuDateSetting)
        resources.ApplyResources(Me.RibbonPanelSetting, "RibbonPanelSetting")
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
        resources.ApplyResources(Me.Menu_NumberSetting, "Menu_NumberSetting")
        '
        'MenuDecimal2
        '
        Me.MenuDecimal2.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDecimal2.Image = CType(resources.GetObject("MenuDecimal2.Image"), System.Drawing.Image)
        Me.MenuDecimal2.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal2.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal2.SmallImage = CType(resources.GetObject("MenuDecimal2.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuDecimal2, "MenuDecimal2")
        '
        'MenuDecimal2Comma
        '
        Me.MenuDecimal2Comma.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDecimal2Comma.Image = CType(resources.GetObject("MenuDecimal2Comma.Image"), System.Drawing.Image)
        Me.MenuDecimal2Comma.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal2Comma.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal2Comma.SmallImage = CType(resources.GetObject("MenuDecimal2Comma.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuDecimal2Comma, "MenuDecimal2Comma")
        '
        'MenuDecimal3
        '
        Me.MenuDecimal3.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDecimal3.Image = CType(resources.GetObject("MenuDecimal3.Image"), System.Drawing.Image)
        Me.MenuDecimal3.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal3.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal3.SmallImage = CType(resources.GetObject("MenuDecimal3.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuDecimal3, "MenuDecimal3")
        '
        'MenuDecimal3Comma
        '
        Me.MenuDecimal3Comma.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDecimal3Comma.Image = CType(resources.GetObject("MenuDecimal3Comma.Image"), System.Drawing.Image)
        Me.MenuDecimal3Comma.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal3Comma.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal3Comma.SmallImage = CType(resources.GetObject("MenuDecimal3Comma.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuDecimal3Comma, "MenuDecimal3Comma")
        '
        'MenuDecimal0
        '
        Me.MenuDecimal0.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDecimal0.Image = CType(resources.GetObject("MenuDecimal0.Image"), System.Drawing.Image)
        Me.MenuDecimal0.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal0.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal0.SmallImage = CType(resources.GetObject("MenuDecimal0.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuDecimal0, "MenuDecimal0")
        '
        'MenuDecimal0Comma
        '
        Me.MenuDecimal0Comma.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDecimal0Comma.Image = CType(resources.GetObject("MenuDecimal0Comma.Image"), System.Drawing.Image)
        Me.MenuDecimal0Comma.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal0Comma.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDecimal0Comma.SmallImage = CType(resources.GetObject("MenuDecimal0Comma.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuDecimal0Comma, "MenuDecimal0Comma")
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
        resources.ApplyResources(Me.MenuDateSetting, "MenuDateSetting")
        '
        'MenuDate1
        '
        Me.MenuDate1.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDate1.Image = CType(resources.GetObject("MenuDate1.Image"), System.Drawing.Image)
        Me.MenuDate1.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDate1.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDate1.SmallImage = CType(resources.GetObject("MenuDate1.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuDate1, "MenuDate1")
        '
        'MenuDate2
        '
        Me.MenuDate2.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDate2.Image = CType(resources.GetObject("MenuDate2.Image"), System.Drawing.Image)
        Me.MenuDate2.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDate2.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDate2.SmallImage = CType(resources.GetObject("MenuDate2.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuDate2, "MenuDate2")
        '
        'MenuDate3
        '
        Me.MenuDate3.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDate3.Image = CType(resources.GetObject("MenuDate3.Image"), System.Drawing.Image)
        Me.MenuDate3.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDate3.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDate3.SmallImage = CType(resources.GetObject("MenuDate3.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuDate3, "MenuDate3")
        '
        'MenuDate4
        '
        Me.MenuDate4.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDate4.Image = CType(resources.GetObject("MenuDate4.Image"), System.Drawing.Image)
        Me.MenuDate4.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuDate4.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuDate4.SmallImage = CType(resources.GetObject("MenuDate4.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuDate4, "MenuDate4")
        '
        'RibbonPanelClose
        '
        Me.RibbonPanelClose.Items.Add(Me.MenuClose)
        resources.ApplyResources(Me.RibbonPanelClose, "RibbonPanelClose")
        '
        'MenuClose
        '
        Me.MenuClose.Image = My.Resources.Resources.Delete
        Me.MenuClose.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuClose.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuClose.SmallImage = CType(resources.GetObject("MenuClose.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuClose, "MenuClose")
        '
        'RibbonTabHelp
        '
        Me.RibbonTabHelp.Panels.Add(Me.RibbonPanelHelp)
        Me.RibbonTabHelp.Panels.Add(Me.RibbonPanelOnline)
        Me.RibbonTabHelp.Panels.Add(Me.RibbonPanelAboutUs)
        resources.ApplyResources(Me.RibbonTabHelp, "RibbonTabHelp")
        '
        'RibbonPanelHelp
        '
        Me.RibbonPanelHelp.Items.Add(Me.MenuHelpContents)
        Me.RibbonPanelHelp.Items.Add(Me.MenuHelpIndex)
        Me.RibbonPanelHelp.Items.Add(Me.MenuHelpSearch)
        resources.ApplyResources(Me.RibbonPanelHelp, "RibbonPanelHelp")
        '
        'MenuHelpContents
        '
        Me.MenuHelpContents.Image = My.Resources.Resources.HelpCOntents1
        Me.MenuHelpContents.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuHelpContents.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuHelpContents.SmallImage = CType(resources.GetObject("MenuHelpContents.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuHelpContents, "MenuHelpContents")
        '
        'MenuHelpIndex
        '
        Me.MenuHelpIndex.Image = My.Resources.Resources.HelpIndex1
        Me.MenuHelpIndex.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuHelpIndex.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuHelpIndex.SmallImage = CType(resources.GetObject("MenuHelpIndex.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuHelpIndex, "MenuHelpIndex")
        '
        'MenuHelpSearch
        '
        Me.MenuHelpSearch.Image = My.Resources.Resources.HelpSearch2
        Me.MenuHelpSearch.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuHelpSearch.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuHelpSearch.SmallImage = CType(resources.GetObject("MenuHelpSearch.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuHelpSearch, "MenuHelpSearch")
        '
        'RibbonPanelOnline
        '
        Me.RibbonPanelOnline.Items.Add(Me.MenuFAQ)
        Me.RibbonPanelOnline.Items.Add(Me.MenuSupport)
        Me.RibbonPanelOnline.Items.Add(Me.MenuFeedback)
        Me.RibbonPanelOnline.Items.Add(Me.MenuContactUs)
        resources.ApplyResources(Me.RibbonPanelOnline, "RibbonPanelOnline")
        '
        'MenuFAQ
        '
        Me.MenuFAQ.Image = My.Resources.Resources.FAQ1
        Me.MenuFAQ.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuFAQ.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuFAQ.SmallImage = CType(resources.GetObject("MenuFAQ.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuFAQ, "MenuFAQ")
        '
        'MenuSupport
        '
        Me.MenuSupport.Image = My.Resources.Resources.OnlineSupport1
        Me.MenuSupport.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuSupport.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuSupport.SmallImage = CType(resources.GetObject("MenuSupport.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuSupport, "MenuSupport")
        '
        'MenuFeedback
        '
        Me.MenuFeedback.Image = My.Resources.Resources.Feedback1
        Me.MenuFeedback.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuFeedback.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuFeedback.SmallImage = CType(resources.GetObject("MenuFeedback.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuFeedback, "MenuFeedback")
        '
        'MenuContactUs
        '
        Me.MenuContactUs.Image = My.Resources.Resources.ContactUs2
        Me.MenuContactUs.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuContactUs.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuContactUs.SmallImage = CType(resources.GetObject("MenuContactUs.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuContactUs, "MenuContactUs")
        '
        'RibbonPanelAboutUs
        '
        Me.RibbonPanelAboutUs.Items.Add(Me.MenuAboutUs)
        resources.ApplyResources(Me.RibbonPanelAboutUs, "RibbonPanelAboutUs")
        '
        'MenuAboutUs
        '
        Me.MenuAboutUs.Image = My.Resources.Resources.AboutUs1
        Me.MenuAboutUs.MaximumSize = New System.Drawing.Size(0, 0)
        Me.MenuAboutUs.MinimumSize = New System.Drawing.Size(0, 0)
        Me.MenuAboutUs.SmallImage = CType(resources.GetObject("MenuAboutUs.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuAboutUs, "MenuAboutUs")
        '
        'RibbonTab1
        '
        resources.ApplyResources(Me.RibbonTab1, "RibbonTab1")
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.DataGridView1, 0, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'DataGridView1
        '
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        '
        'DataGridFilterExtender1
        '
        Me.DataGridFilterExtender1.DataGridView = Me.DataGridView1
        DefaultGridFilterFactory1.CreateDistinctGridFilters = False
        DefaultGridFilterFactory1.DefaultGridFilterType = GetType(GridViewExtensions.GridFilters.TextGridFilter)
        DefaultGridFilterFactory1.DefaultShowDateInBetweenOperator = False
        DefaultGridFilterFactory1.DefaultShowNumericInBetweenOperator = False
        DefaultGridFilterFactory1.HandleEnumerationTypes = True
        DefaultGridFilterFactory1.MaximumDistinctValues = 20
        Me.DataGridFilterExtender1.FilterFactory = DefaultGridFilterFactory1
        Me.DataGridFilterExtender1.FilterText = ""
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblRecords, Me.lblStat})
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'lblRecords
        '
        Me.lblRecords.Name = "lblRecords"
        resources.ApplyResources(Me.lblRecords, "lblRecords")
        '
        'lblStat
        '
        Me.lblStat.Name = "lblStat"
        resources.ApplyResources(Me.lblStat, "lblStat")
        '
        'TabControl1
        '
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
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'Input
        '
        resources.ApplyResources(Me.Input, "Input")
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.TableLayoutPanel1)
        Me.Input.Name = "Input"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TabControl1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'FrmResultForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Ribbon1)
        Me.DoubleBuffered = True
        Me.MinimizeBox = False
        Me.Name = "FrmResultForm"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridFilterExtender1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Ribbon1 As System.Windows.Forms.Ribbon
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
End Class
