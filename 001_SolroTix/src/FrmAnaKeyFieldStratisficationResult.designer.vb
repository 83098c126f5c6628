Partial Class FrmAnaKeyFieldStratisficationResult
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAnaKeyFieldStratisficationResult))
        Me.CustomTabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.DataGridView1 = New SolroTix.MyDataGridView.MyDataGridView()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelIndex = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CBOKeyField = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Ribbon1 = New System.Windows.Forms.Ribbon()
        Me.RibbonTab1 = New System.Windows.Forms.RibbonTab()
        Me.RibbonPanel1 = New System.Windows.Forms.RibbonPanel()
        Me.MenuSaveAs = New System.Windows.Forms.RibbonButton()
        Me.MenuExcel = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel2 = New System.Windows.Forms.RibbonPanel()
        Me.MenuCopy = New System.Windows.Forms.RibbonButton()
        Me.MenuSelectAll = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel_KeyFieldSettings = New System.Windows.Forms.RibbonPanel()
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
        Me.RibbonPanel_KeyfieldReports = New System.Windows.Forms.RibbonPanel()
        Me.Mnu_PrintReports = New System.Windows.Forms.RibbonButton()
        Me.Mnu_Extract = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel3 = New System.Windows.Forms.RibbonPanel()
        Me.MenuClose = New System.Windows.Forms.RibbonButton()
        Me.RibbonTab2 = New System.Windows.Forms.RibbonTab()
        Me.RibbonPanel4 = New System.Windows.Forms.RibbonPanel()
        Me.MenuHelpContent = New System.Windows.Forms.RibbonButton()
        Me.MenuHelpIndex = New System.Windows.Forms.RibbonButton()
        Me.MenuHelpSearch = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel5 = New System.Windows.Forms.RibbonPanel()
        Me.MenuFAQ = New System.Windows.Forms.RibbonButton()
        Me.MenuSupport = New System.Windows.Forms.RibbonButton()
        Me.Menufeedback = New System.Windows.Forms.RibbonButton()
        Me.MenuContactUs = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanel6 = New System.Windows.Forms.RibbonPanel()
        Me.MenuABoutUs = New System.Windows.Forms.RibbonButton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblRecords = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStat = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MyPrintDocument = New System.Drawing.Printing.PrintDocument()
        Me.CustomTabControl1.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CustomTabControl1
        '
        Me.CustomTabControl1.Controls.Add(Me.Input)
        Me.CustomTabControl1.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.CustomTabControl1.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.CustomTabControl1.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.CustomTabControl1.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.CustomTabControl1.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.CustomTabControl1.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.CustomTabControl1.DisplayStyleProvider.FocusTrack = False
        Me.CustomTabControl1.DisplayStyleProvider.HotTrack = True
        Me.CustomTabControl1.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CustomTabControl1.DisplayStyleProvider.Opacity = 1!
        Me.CustomTabControl1.DisplayStyleProvider.Overlap = 16
        Me.CustomTabControl1.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.CustomTabControl1.DisplayStyleProvider.Radius = 16
        Me.CustomTabControl1.DisplayStyleProvider.ShowTabCloser = False
        Me.CustomTabControl1.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.CustomTabControl1.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.CustomTabControl1.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.CustomTabControl1, "CustomTabControl1")
        Me.CustomTabControl1.HotTrack = True
        Me.CustomTabControl1.Name = "CustomTabControl1"
        Me.CustomTabControl1.SelectedIndex = 0
        '
        'Input
        '
        resources.ApplyResources(Me.Input, "Input")
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.TableLayoutPanel3)
        Me.Input.Name = "Input"
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.DataGridView1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.DataGridView2, 0, 2)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.DataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.VirtualMode = True
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.DataGridView2, "DataGridView2")
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        '
        'TableLayoutPanel4
        '
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.TableLayoutPanel4.Controls.Add(Me.LabelIndex, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label5, 5, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label2, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label3, 4, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.CBOKeyField, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label4, 3, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        '
        'LabelIndex
        '
        resources.ApplyResources(Me.LabelIndex, "LabelIndex")
        Me.LabelIndex.ForeColor = System.Drawing.Color.DodgerBlue
        Me.LabelIndex.Name = "LabelIndex"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Tomato
        Me.Label5.Name = "Label5"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label3.Name = "Label3"
        '
        'CBOKeyField
        '
        Me.CBOKeyField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBOKeyField.FormattingEnabled = True
        resources.ApplyResources(Me.CBOKeyField, "CBOKeyField")
        Me.CBOKeyField.Name = "CBOKeyField"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Tomato
        Me.Label4.Name = "Label4"
        '
        'Ribbon1
        '
        resources.ApplyResources(Me.Ribbon1, "Ribbon1")
        Me.Ribbon1.Minimized = False
        Me.Ribbon1.Name = "Ribbon1"
        '
        '
        '
        Me.Ribbon1.OrbDropDown.BorderRoundness = 8
        Me.Ribbon1.OrbDropDown.Location = CType(resources.GetObject("Ribbon1.OrbDropDown.Location"), System.Drawing.Point)
        Me.Ribbon1.OrbDropDown.Name = ""
        Me.Ribbon1.OrbDropDown.Size = CType(resources.GetObject("Ribbon1.OrbDropDown.Size"), System.Drawing.Size)
        Me.Ribbon1.OrbDropDown.TabIndex = CType(resources.GetObject("Ribbon1.OrbDropDown.TabIndex"), Integer)
        Me.Ribbon1.OrbImage = Nothing
        Me.Ribbon1.OrbStyle = System.Windows.Forms.RibbonOrbStyle.Office_2013
        Me.Ribbon1.OrbVisible = False
        Me.Ribbon1.RibbonTabFont = New System.Drawing.Font("Trebuchet MS", 9.0!)
        Me.Ribbon1.Tabs.Add(Me.RibbonTab1)
        Me.Ribbon1.Tabs.Add(Me.RibbonTab2)
        Me.Ribbon1.TabsMargin = New System.Windows.Forms.Padding(12, 26, 20, 0)
        Me.Ribbon1.ThemeColor = System.Windows.Forms.RibbonTheme.Blue
        '
        'RibbonTab1
        '
        Me.RibbonTab1.Panels.Add(Me.RibbonPanel1)
        Me.RibbonTab1.Panels.Add(Me.RibbonPanel2)
        Me.RibbonTab1.Panels.Add(Me.RibbonPanel_KeyFieldSettings)
        Me.RibbonTab1.Panels.Add(Me.RibbonPanel_KeyfieldReports)
        Me.RibbonTab1.Panels.Add(Me.RibbonPanel3)
        resources.ApplyResources(Me.RibbonTab1, "RibbonTab1")
        '
        'RibbonPanel1
        '
        Me.RibbonPanel1.Items.Add(Me.MenuSaveAs)
        Me.RibbonPanel1.Items.Add(Me.MenuExcel)
        resources.ApplyResources(Me.RibbonPanel1, "RibbonPanel1")
        '
        'MenuSaveAs
        '
        Me.MenuSaveAs.Image = My.Resources.Resources.save32
        Me.MenuSaveAs.SmallImage = CType(resources.GetObject("MenuSaveAs.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuSaveAs, "MenuSaveAs")
        '
        'MenuExcel
        '
        Me.MenuExcel.Image = My.Resources.Resources.excel
        Me.MenuExcel.SmallImage = CType(resources.GetObject("MenuExcel.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuExcel, "MenuExcel")
        '
        'RibbonPanel2
        '
        Me.RibbonPanel2.Items.Add(Me.MenuCopy)
        Me.RibbonPanel2.Items.Add(Me.MenuSelectAll)
        resources.ApplyResources(Me.RibbonPanel2, "RibbonPanel2")
        '
        'MenuCopy
        '
        Me.MenuCopy.Image = My.Resources.Resources.Copy_32
        Me.MenuCopy.SmallImage = CType(resources.GetObject("MenuCopy.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuCopy, "MenuCopy")
        '
        'MenuSelectAll
        '
        Me.MenuSelectAll.Image = My.Resources.Resources.Select_All
        Me.MenuSelectAll.SmallImage = CType(resources.GetObject("MenuSelectAll.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuSelectAll, "MenuSelectAll")
        '
        'RibbonPanel_KeyFieldSettings
        '
        Me.RibbonPanel_KeyFieldSettings.Items.Add(Me.Menu_NumberSetting)
        Me.RibbonPanel_KeyFieldSettings.Items.Add(Me.MenuDateSetting)
        resources.ApplyResources(Me.RibbonPanel_KeyFieldSettings, "RibbonPanel_KeyFieldSettings")
        '
        'Menu_NumberSetting
        '
        Me.Menu_NumberSetting.DropDownItems.Add(Me.MenuDecimal2)
        Me.Menu_NumberSetting.DropDownItems.Add(Me.MenuDecimal2Comma)
        Me.Menu_NumberSetting.DropDownItems.Add(Me.MenuDecimal3)
        Me.Menu_NumberSetting.DropDownItems.Add(Me.MenuDecimal3Comma)
        Me.Menu_NumberSetting.DropDownItems.Add(Me.MenuDecimal0)
        Me.Menu_NumberSetting.DropDownItems.Add(Me.MenuDecimal0Comma)
        Me.Menu_NumberSetting.Image = My.Resources.Resources.MUS
        Me.Menu_NumberSetting.SmallImage = CType(resources.GetObject("Menu_NumberSetting.SmallImage"), System.Drawing.Image)
        Me.Menu_NumberSetting.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        resources.ApplyResources(Me.Menu_NumberSetting, "Menu_NumberSetting")
        '
        'MenuDecimal2
        '
        Me.MenuDecimal2.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDecimal2.Image = CType(resources.GetObject("MenuDecimal2.Image"), System.Drawing.Image)
        Me.MenuDecimal2.SmallImage = CType(resources.GetObject("MenuDecimal2.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuDecimal2, "MenuDecimal2")
        '
        'MenuDecimal2Comma
        '
        Me.MenuDecimal2Comma.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDecimal2Comma.Image = CType(resources.GetObject("MenuDecimal2Comma.Image"), System.Drawing.Image)
        Me.MenuDecimal2Comma.SmallImage = CType(resources.GetObject("MenuDecimal2Comma.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuDecimal2Comma, "MenuDecimal2Comma")
        '
        'MenuDecimal3
        '
        Me.MenuDecimal3.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDecimal3.Image = CType(resources.GetObject("MenuDecimal3.Image"), System.Drawing.Image)
        Me.MenuDecimal3.SmallImage = CType(resources.GetObject("MenuDecimal3.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuDecimal3, "MenuDecimal3")
        '
        'MenuDecimal3Comma
        '
        Me.MenuDecimal3Comma.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDecimal3Comma.Image = CType(resources.GetObject("MenuDecimal3Comma.Image"), System.Drawing.Image)
        Me.MenuDecimal3Comma.SmallImage = CType(resources.GetObject("MenuDecimal3Comma.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuDecimal3Comma, "MenuDecimal3Comma")
        '
        'MenuDecimal0
        '
        Me.MenuDecimal0.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDecimal0.Image = CType(resources.GetObject("MenuDecimal0.Image"), System.Drawing.Image)
        Me.MenuDecimal0.SmallImage = CType(resources.GetObject("MenuDecimal0.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuDecimal0, "MenuDecimal0")
        '
        'MenuDecimal0Comma
        '
        Me.MenuDecimal0Comma.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDecimal0Comma.Image = CType(resources.GetObject("MenuDecimal0Comma.Image"), System.Drawing.Image)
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
        Me.MenuDateSetting.SmallImage = CType(resources.GetObject("MenuDateSetting.SmallImage"), System.Drawing.Image)
        Me.MenuDateSetting.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        resources.ApplyResources(Me.MenuDateSetting, "MenuDateSetting")
        '
        'MenuDate1
        '
        Me.MenuDate1.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDate1.Image = CType(resources.GetObject("MenuDate1.Image"), System.Drawing.Image)
        Me.MenuDate1.SmallImage = CType(resources.GetObject("MenuDate1.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuDate1, "MenuDate1")
        '
        'MenuDate2
        '
        Me.MenuDate2.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDate2.Image = CType(resources.GetObject("MenuDate2.Image"), System.Drawing.Image)
        Me.MenuDate2.SmallImage = CType(resources.GetObject("MenuDate2.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuDate2, "MenuDate2")
        '
        'MenuDate3
        '
        Me.MenuDate3.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDate3.Image = CType(resources.GetObject("MenuDate3.Image"), System.Drawing.Image)
        Me.MenuDate3.SmallImage = CType(resources.GetObject("MenuDate3.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuDate3, "MenuDate3")
        '
        'MenuDate4
        '
        Me.MenuDate4.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuDate4.Image = CType(resources.GetObject("MenuDate4.Image"), System.Drawing.Image)
        Me.MenuDate4.SmallImage = CType(resources.GetObject("MenuDate4.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuDate4, "MenuDate4")
        '
        'RibbonPanel_KeyfieldReports
        '
        Me.RibbonPanel_KeyfieldReports.Items.Add(Me.Mnu_PrintReports)
        Me.RibbonPanel_KeyfieldReports.Items.Add(Me.Mnu_Extract)
        resources.ApplyResources(Me.RibbonPanel_KeyfieldReports, "RibbonPanel_KeyfieldReports")
        '
        'Mnu_PrintReports
        '
        Me.Mnu_PrintReports.Image = My.Resources.Resources.printpreview32
        Me.Mnu_PrintReports.SmallImage = CType(resources.GetObject("Mnu_PrintReports.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.Mnu_PrintReports, "Mnu_PrintReports")
        '
        'Mnu_Extract
        '
        Me.Mnu_Extract.Image = My.Resources.Resources.extract_icon
        Me.Mnu_Extract.SmallImage = CType(resources.GetObject("Mnu_Extract.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.Mnu_Extract, "Mnu_Extract")
        '
        'RibbonPanel3
        '
        Me.RibbonPanel3.Items.Add(Me.MenuClose)
        resources.ApplyResources(Me.RibbonPanel3, "RibbonPanel3")
        '
        'MenuClose
        '
        Me.MenuClose.Image = My.Resources.Resources.Delete
        Me.MenuClose.SmallImage = CType(resources.GetObject("MenuClose.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuClose, "MenuClose")
        '
        'RibbonTab2
        '
        Me.RibbonTab2.Panels.Add(Me.RibbonPanel4)
        Me.RibbonTab2.Panels.Add(Me.RibbonPanel5)
        Me.RibbonTab2.Panels.Add(Me.RibbonPanel6)
        resources.ApplyResources(Me.RibbonTab2, "RibbonTab2")
        '
        'RibbonPanel4
        '
        Me.RibbonPanel4.Items.Add(Me.MenuHelpContent)
        Me.RibbonPanel4.Items.Add(Me.MenuHelpIndex)
        Me.RibbonPanel4.Items.Add(Me.MenuHelpSearch)
        resources.ApplyResources(Me.RibbonPanel4, "RibbonPanel4")
        '
        'MenuHelpContent
        '
        Me.MenuHelpContent.Image = My.Resources.Resources.HelpCOntents1
        Me.MenuHelpContent.SmallImage = CType(resources.GetObject("MenuHelpContent.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuHelpContent, "MenuHelpContent")
        '
        'MenuHelpIndex
        '
        Me.MenuHelpIndex.Image = My.Resources.Resources.HelpIndex1
        Me.MenuHelpIndex.SmallImage = CType(resources.GetObject("MenuHelpIndex.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuHelpIndex, "MenuHelpIndex")
        '
        'MenuHelpSearch
        '
        Me.MenuHelpSearch.Image = My.Resources.Resources.HelpSearch2
        Me.MenuHelpSearch.SmallImage = CType(resources.GetObject("MenuHelpSearch.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuHelpSearch, "MenuHelpSearch")
        '
        'RibbonPanel5
        '
        Me.RibbonPanel5.Items.Add(Me.MenuFAQ)
        Me.RibbonPanel5.Items.Add(Me.MenuSupport)
        Me.RibbonPanel5.Items.Add(Me.Menufeedback)
        Me.RibbonPanel5.Items.Add(Me.MenuContactUs)
        resources.ApplyResources(Me.RibbonPanel5, "RibbonPanel5")
        '
        'MenuFAQ
        '
        Me.MenuFAQ.Image = My.Resources.Resources.FAQ1
        Me.MenuFAQ.SmallImage = CType(resources.GetObject("MenuFAQ.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuFAQ, "MenuFAQ")
        '
        'MenuSupport
        '
        Me.MenuSupport.Image = My.Resources.Resources.OnlineSupport1
        Me.MenuSupport.SmallImage = CType(resources.GetObject("MenuSupport.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuSupport, "MenuSupport")
        '
        'Menufeedback
        '
        Me.Menufeedback.Image = My.Resources.Resources.Feedback1
        Me.Menufeedback.SmallImage = CType(resources.GetObject("Menufeedback.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.Menufeedback, "Menufeedback")
        '
        'MenuContactUs
        '
        Me.MenuContactUs.Image = My.Resources.Resources.ContactUs2
        Me.MenuContactUs.SmallImage = CType(resources.GetObject("MenuContactUs.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuContactUs, "MenuContactUs")
        '
        'RibbonPanel6
        '
        Me.RibbonPanel6.Items.Add(Me.MenuABoutUs)
        resources.ApplyResources(Me.RibbonPanel6, "RibbonPanel6")
        '
        'MenuABoutUs
        '
        Me.MenuABoutUs.Image = My.Resources.Resources.AboutUs1
        Me.MenuABoutUs.SmallImage = CType(resources.GetObject("MenuABoutUs.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuABoutUs, "MenuABoutUs")
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.StatusStrip1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.CustomTabControl1, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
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
        'FrmAnaKeyFieldStratisficationResult
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Ribbon1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MinimizeBox = False
        Me.Name = "FrmAnaKeyFieldStratisficationResult"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.CustomTabControl1.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CustomTabControl1 As System.Windows.Forms.CustomTabControl
    Friend WithEvents Input As System.Windows.Forms.TabPage

End Class
