<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDrillDownResult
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmDrillDownResult))
        Dim DefaultGridFilterFactory1 As GridViewExtensions.GridFilterFactories.DefaultGridFilterFactory = New GridViewExtensions.GridFilterFactories.DefaultGridFilterFactory()
        Me.Ribbon1 = New System.Windows.Forms.Ribbon()
        Me.RibbonTab1 = New System.Windows.Forms.RibbonTab()
        Me.RibbonPanelFile = New System.Windows.Forms.RibbonPanel()
        Me.MenuSaveAs = New System.Windows.Forms.RibbonButton()
        Me.MenuExcel = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanelEdit = New System.Windows.Forms.RibbonPanel()
        Me.MenuCopy = New System.Windows.Forms.RibbonButton()
        Me.MenuSelectAll = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanelSetting = New System.Windows.Forms.RibbonPanel()
        Me.MnuNumberSetting = New System.Windows.Forms.RibbonButton()
        Me.MenuSDecimal2 = New System.Windows.Forms.RibbonButton()
        Me.MenuSDecimal2Comma = New System.Windows.Forms.RibbonButton()
        Me.MenuSDecimal3 = New System.Windows.Forms.RibbonButton()
        Me.MenuSDecimal3Comma = New System.Windows.Forms.RibbonButton()
        Me.MenuSDecimal0 = New System.Windows.Forms.RibbonButton()
        Me.MenuSDecimal0Comma = New System.Windows.Forms.RibbonButton()
        Me.MenuDateSetting = New System.Windows.Forms.RibbonButton()
        Me.MenuDate1 = New System.Windows.Forms.RibbonButton()
        Me.MenuDate2 = New System.Windows.Forms.RibbonButton()
        Me.MenuDate3 = New System.Windows.Forms.RibbonButton()
        Me.MenuDate4 = New System.Windows.Forms.RibbonButton()
        Me.MnuFilterOptions = New System.Windows.Forms.RibbonButton()
        Me.Mnu_FilterANDCase = New System.Windows.Forms.RibbonButton()
        Me.Mnu_FilterORCase = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanelPrint = New System.Windows.Forms.RibbonPanel()
        Me.Mnu_Print = New System.Windows.Forms.RibbonButton()
        Me.RibbonPanelClose = New System.Windows.Forms.RibbonPanel()
        Me.MenuClose = New System.Windows.Forms.RibbonButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblRecords = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStat = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.DataGridFilterExtender1 = New GridViewExtensions.DataGridFilterExtender(Me.components)
        Me.MyPrintDocument = New System.Drawing.Printing.PrintDocument()
        Me.StatusStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridFilterExtender1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Ribbon1
        '
        resources.ApplyResources(Me.Ribbon1, "Ribbon1")
        Me.Ribbon1.Minimized = False
        Me.Ribbon1.Name = "Ribbon1"
        CType(Me.Ribbon1.OrbDropDown, System.Windows.Forms.RibbonPopup).BorderRoundness = 8
        Me.Ribbon1.OrbDropDown.Location = CType(resources.GetObject("Ribbon1.OrbDropDown.Location"), System.Drawing.Point)
        Me.Ribbon1.OrbDropDown.Name = ""
        Me.Ribbon1.OrbDropDown.Size = CType(resources.GetObject("Ribbon1.OrbDropDown.Size"), System.Drawing.Size)
        Me.Ribbon1.OrbDropDown.TabIndex = CType(resources.GetObject("Ribbon1.OrbDropDown.TabIndex"), Integer)
        Me.Ribbon1.OrbImage = Nothing
        Me.Ribbon1.OrbStyle = System.Windows.Forms.RibbonOrbStyle.Office_2013
        Me.Ribbon1.OrbVisible = False
        Me.Ribbon1.QuickAcessToolbar.Visible = False
        Me.Ribbon1.RibbonTabFont = New System.Drawing.Font("Trebuchet MS", 9.0!)
        Me.Ribbon1.Tabs.Add(Me.RibbonTab1)
        Me.Ribbon1.TabsMargin = New System.Windows.Forms.Padding(12, 26, 20, 0)
        Me.Ribbon1.ThemeColor = System.Windows.Forms.RibbonTheme.Blue
        '
        'RibbonTab1
        '
        Me.RibbonTab1.Panels.Add(Me.RibbonPanelFile)
        Me.RibbonTab1.Panels.Add(Me.RibbonPanelEdit)
        Me.RibbonTab1.Panels.Add(Me.RibbonPanelSetting)
        Me.RibbonTab1.Panels.Add(Me.RibbonPanelPrint)
        Me.RibbonTab1.Panels.Add(Me.RibbonPanelClose)
        resources.ApplyResources(Me.RibbonTab1, "RibbonTab1")
        '
        'RibbonPanelFile
        '
        Me.RibbonPanelFile.ButtonMoreVisible = False
        Me.RibbonPanelFile.Items.Add(Me.MenuSaveAs)
        Me.RibbonPanelFile.Items.Add(Me.MenuExcel)
        resources.ApplyResources(Me.RibbonPanelFile, "RibbonPanelFile")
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
        'RibbonPanelEdit
        '
        Me.RibbonPanelEdit.ButtonMoreVisible = False
        Me.RibbonPanelEdit.Items.Add(Me.MenuCopy)
        Me.RibbonPanelEdit.Items.Add(Me.MenuSelectAll)
        resources.ApplyResources(Me.RibbonPanelEdit, "RibbonPanelEdit")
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
        'RibbonPanelSetting
        '
        Me.RibbonPanelSetting.ButtonMoreVisible = False
        Me.RibbonPanelSetting.Items.Add(Me.MnuNumberSetting)
        Me.RibbonPanelSetting.Items.Add(Me.MenuDateSetting)
        Me.RibbonPanelSetting.Items.Add(Me.MnuFilterOptions)
        resources.ApplyResources(Me.RibbonPanelSetting, "RibbonPanelSetting")
        '
        'MnuNumberSetting
        '
        Me.MnuNumberSetting.DropDownItems.Add(Me.MenuSDecimal2)
        Me.MnuNumberSetting.DropDownItems.Add(Me.MenuSDecimal2Comma)
        Me.MnuNumberSetting.DropDownItems.Add(Me.MenuSDecimal3)
        Me.MnuNumberSetting.DropDownItems.Add(Me.MenuSDecimal3Comma)
        Me.MnuNumberSetting.DropDownItems.Add(Me.MenuSDecimal0)
        Me.MnuNumberSetting.DropDownItems.Add(Me.MenuSDecimal0Comma)
        Me.MnuNumberSetting.Image = My.Resources.Resources.MUS
        Me.MnuNumberSetting.SmallImage = CType(resources.GetObject("MnuNumberSetting.SmallImage"), System.Drawing.Image)
        Me.MnuNumberSetting.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        resources.ApplyResources(Me.MnuNumberSetting, "MnuNumberSetting")
        '
        'MenuSDecimal2
        '
        Me.MenuSDecimal2.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuSDecimal2.Image = CType(resources.GetObject("MenuSDecimal2.Image"), System.Drawing.Image)
        Me.MenuSDecimal2.SmallImage = CType(resources.GetObject("MenuSDecimal2.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuSDecimal2, "MenuSDecimal2")
        '
        'MenuSDecimal2Comma
        '
        Me.MenuSDecimal2Comma.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.MenuSDecimal2Comma.Image = CType(resources.GetObject("MenuSDecimal2Comma.Image"), System.Drawing.Image)
        Me.MenuSDecimal2Comma.SmallImage = CType(resources.GetObject("MenuSDecimal2Comma.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuSDecimal2Comma, "MenuSDecimal2Comma")
        '
        'MenuSDecimal3
        '
        Me.MenuSDecimal3.Image = CType(resources.GetObject("MenuSDecimal3.Image"), System.Drawing.Image)
        Me.MenuSDecimal3.SmallImage = CType(resources.GetObject("MenuSDecimal3.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuSDecimal3, "MenuSDecimal3")
        '
        'MenuSDecimal3Comma
        '
        Me.MenuSDecimal3Comma.Image = CType(resources.GetObject("MenuSDecimal3Comma.Image"), System.Drawing.Image)
        Me.MenuSDecimal3Comma.SmallImage = CType(resources.GetObject("MenuSDecimal3Comma.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuSDecimal3Comma, "MenuSDecimal3Comma")
        '
        'MenuSDecimal0
        '
        Me.MenuSDecimal0.Image = CType(resources.GetObject("MenuSDecimal0.Image"), System.Drawing.Image)
        Me.MenuSDecimal0.SmallImage = CType(resources.GetObject("MenuSDecimal0.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuSDecimal0, "MenuSDecimal0")
        '
        'MenuSDecimal0Comma
        '
        Me.MenuSDecimal0Comma.Image = CType(resources.GetObject("MenuSDecimal0Comma.Image"), System.Drawing.Image)
        Me.MenuSDecimal0Comma.SmallImage = CType(resources.GetObject("MenuSDecimal0Comma.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuSDecimal0Comma, "MenuSDecimal0Comma")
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
        Me.MenuDate1.Image = CType(resources.GetObject("MenuDate1.Image"), System.Drawing.Image)
        Me.MenuDate1.SmallImage = CType(resources.GetObject("MenuDate1.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuDate1, "MenuDate1")
        '
        'MenuDate2
        '
        Me.MenuDate2.Image = CType(resources.GetObject("MenuDate2.Image"), System.Drawing.Image)
        Me.MenuDate2.SmallImage = CType(resources.GetObject("MenuDate2.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuDate2, "MenuDate2")
        '
        'MenuDate3
        '
        Me.MenuDate3.Image = CType(resources.GetObject("MenuDate3.Image"), System.Drawing.Image)
        Me.MenuDate3.SmallImage = CType(resources.GetObject("MenuDate3.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuDate3, "MenuDate3")
        '
        'MenuDate4
        '
        Me.MenuDate4.Image = CType(resources.GetObject("MenuDate4.Image"), System.Drawing.Image)
        Me.MenuDate4.SmallImage = CType(resources.GetObject("MenuDate4.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuDate4, "MenuDate4")
        '
        'MnuFilterOptions
        '
        Me.MnuFilterOptions.DropDownItems.Add(Me.Mnu_FilterANDCase)
        Me.MnuFilterOptions.DropDownItems.Add(Me.Mnu_FilterORCase)
        Me.MnuFilterOptions.Image = My.Resources.Resources.Filter_options_icon
        Me.MnuFilterOptions.SmallImage = CType(resources.GetObject("MnuFilterOptions.SmallImage"), System.Drawing.Image)
        Me.MnuFilterOptions.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        resources.ApplyResources(Me.MnuFilterOptions, "MnuFilterOptions")
        '
        'Mnu_FilterANDCase
        '
        Me.Mnu_FilterANDCase.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.Mnu_FilterANDCase.Image = CType(resources.GetObject("Mnu_FilterANDCase.Image"), System.Drawing.Image)
        Me.Mnu_FilterANDCase.SmallImage = CType(resources.GetObject("Mnu_FilterANDCase.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.Mnu_FilterANDCase, "Mnu_FilterANDCase")
        '
        'Mnu_FilterORCase
        '
        Me.Mnu_FilterORCase.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.Mnu_FilterORCase.Image = CType(resources.GetObject("Mnu_FilterORCase.Image"), System.Drawing.Image)
        Me.Mnu_FilterORCase.SmallImage = CType(resources.GetObject("Mnu_FilterORCase.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.Mnu_FilterORCase, "Mnu_FilterORCase")
        '
        'RibbonPanelPrint
        '
        Me.RibbonPanelPrint.ButtonMoreVisible = False
        Me.RibbonPanelPrint.Items.Add(Me.Mnu_Print)
        resources.ApplyResources(Me.RibbonPanelPrint, "RibbonPanelPrint")
        '
        'Mnu_Print
        '
        Me.Mnu_Print.Image = My.Resources.Resources.printpreview32
        Me.Mnu_Print.SmallImage = CType(resources.GetObject("Mnu_Print.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.Mnu_Print, "Mnu_Print")
        '
        'RibbonPanelClose
        '
        Me.RibbonPanelClose.ButtonMoreVisible = False
        Me.RibbonPanelClose.Items.Add(Me.MenuClose)
        resources.ApplyResources(Me.RibbonPanelClose, "RibbonPanelClose")
        '
        'MenuClose
        '
        Me.MenuClose.Image = My.Resources.Resources.Delete
        Me.MenuClose.SmallImage = CType(resources.GetObject("MenuClose.SmallImage"), System.Drawing.Image)
        resources.ApplyResources(Me.MenuClose, "MenuClose")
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
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.DataGridView1, 0, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'DataGridView1
        '
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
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
        'FrmDrillDownResult
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Ribbon1)
        Me.DoubleBuffered = True
        Me.MinimizeBox = False
        Me.Name = "FrmDrillDownResult"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridFilterExtender1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Ribbon1 As Ribbon
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents DataGridFilterExtender1 As GridViewExtensions.DataGridFilterExtender
    Friend WithEvents RibbonTab1 As RibbonTab
    Friend WithEvents RibbonPanelFile As RibbonPanel
    Friend WithEvents MenuSaveAs As RibbonButton
    Friend WithEvents MenuExcel As RibbonButton
    Friend WithEvents RibbonPanelEdit As RibbonPanel
    Friend WithEvents MenuCopy As RibbonButton
    Friend WithEvents MenuSelectAll As RibbonButton
    Friend WithEvents lblRecords As ToolStripStatusLabel
    Friend WithEvents lblStat As ToolStripStatusLabel
    Friend WithEvents RibbonPanelClose As RibbonPanel
    Friend WithEvents MenuClose As RibbonButton
    Friend WithEvents RibbonPanelSetting As RibbonPanel
    Friend WithEvents MnuNumberSetting As RibbonButton
    Friend WithEvents MenuDateSetting As RibbonButton
    Friend WithEvents MenuSDecimal2 As RibbonButton
    Friend WithEvents MenuSDecimal2Comma As RibbonButton
    Friend WithEvents MenuSDecimal3 As RibbonButton
    Friend WithEvents MenuSDecimal3Comma As RibbonButton
    Friend WithEvents MenuSDecimal0 As RibbonButton
    Friend WithEvents MenuSDecimal0Comma As RibbonButton
    Friend WithEvents MenuDate1 As RibbonButton
    Friend WithEvents MenuDate2 As RibbonButton
    Friend WithEvents MenuDate3 As RibbonButton
    Friend WithEvents MenuDate4 As RibbonButton
    Friend WithEvents MyPrintDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents RibbonPanelPrint As RibbonPanel
    Friend WithEvents Mnu_Print As RibbonButton
    Friend WithEvents MnuFilterOptions As RibbonButton
    Friend WithEvents Mnu_FilterANDCase As RibbonButton
    Friend WithEvents Mnu_FilterORCase As RibbonButton
End Class
