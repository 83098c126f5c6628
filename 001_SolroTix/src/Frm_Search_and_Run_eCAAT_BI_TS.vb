' Lays out a dialog for searching and running functions. The top row holds radio buttons for the
' search mode: functions, frequently used, recently used or favourites. Below it, three text boxes
' take a panel name, a menu name and a function name. A read-only grid shows the results, and the
' bottom row has Run, Cancel and Add To Favourites buttons. The fields hold per-form flags, a
' DataSet and lists that start empty.
Imports GridViewExtensions.GridFilters
Imports GridViewExtensions.GridFilterFactories

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Search_and_Run_eCAAT_BI_TS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each of these flags starts False, and InitializeComponent leaves them unchanged.
    ''' </summary>
    Dim eCPro As Boolean = False
    Dim TCAAT_Button As Boolean = False
    Dim TCAATPro_Button As Boolean = False
    Dim eCAATBI As Boolean = False
    Dim eCAATTS As Boolean = False
    Dim SCAAT As Boolean = False

    ''' <summary>
    ''' ModuleName starts as Nothing, so any reader of it must handle Nothing.
    ''' </summary>
    Dim ds As New DataSet
    Dim ModuleName As String = Nothing
    Dim AryList As New ArrayList ' This Array List Is Used To Store The Values
    Dim Fre_AryList As New ArrayList ' This Array List Is Used To Store The Values of Frequently used functions Like Root Menu Names And Corresponding Functions.
    Dim FreNoOfTimes_AryList As New ArrayList ' This Array List Is Used To Store The Values of Frequently used functions And No Of Times Called.

    Dim ViewPanel_AryList As New ArrayList ' This Array List Is Used To Store The Panel Names from where the functions are callinig
    Dim ViewMenu_AryList As New ArrayList ' This Array List Is Used To Store The Menu Names from where the functions are callinig
    Dim ViewFun_AryList As New ArrayList

    ''' <summary>
    ''' New only runs InitializeComponent, so every control exists with its designer values once
    ''' construction returns.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Child components are disposed only on an explicit Dispose; a finalizer pass
            ' (disposing False) must not touch other managed objects.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Base disposal sits in Finally so the form's own handles are still released even if
            ' disposing the component container throws.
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
        Dim GridFilterFactory1 As GridViewExtensions.GridFilterFactories.DefaultGridFilterFactory = New GridViewExtensions.GridFilterFactories.DefaultGridFilterFactory()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Search_and_Run_eCAAT_BI_TS))
        Me.Tbl_OuterPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Grp_Favourite = New System.Windows.Forms.GroupBox()
        Me.Rb_ViewFavourite = New System.Windows.Forms.RadioButton()
        Me.Rb_AddFavourite = New System.Windows.Forms.RadioButton()
        Me.Rb_Favourite = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Nup_NoOfRecords = New System.Windows.Forms.NumericUpDown()
        Me.Lbl_MnuName = New System.Windows.Forms.Label()
        Me.Rb_Recently = New System.Windows.Forms.RadioButton()
        Me.Lbl_SearchType = New System.Windows.Forms.Label()
        Me.Rb_Frequent = New System.Windows.Forms.RadioButton()
        Me.RB_Functions = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Btn_AddToFavourite = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Run = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DGVResults1 = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Txt_FunctionName = New System.Windows.Forms.TextBox()
        Me.Txt_MenuName = New System.Windows.Forms.TextBox()
        Me.Txt_PanelName = New System.Windows.Forms.TextBox()
        Me.DataGridFilterExtender1 = New GridViewExtensions.DataGridFilterExtender(Me.components)
        Me.Tbl_OuterPanel.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Grp_Favourite.SuspendLayout()
        CType(Me.Nup_NoOfRecords, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DGVResults1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DataGridFilterExtender1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Tbl_OuterPanel
        '
        Me.Tbl_OuterPanel.ColumnCount = 1
        Me.Tbl_OuterPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tbl_OuterPanel.Controls.Add(Me.GroupBox1, 0, 0)
        Me.Tbl_OuterPanel.Controls.Add(Me.GroupBox2, 0, 3)
        Me.Tbl_OuterPanel.Controls.Add(Me.Panel1, 0, 2)
        Me.Tbl_OuterPanel.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.Tbl_OuterPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tbl_OuterPanel.Location = New System.Drawing.Point(0, 0)
        Me.Tbl_OuterPanel.Name = "Tbl_OuterPanel"
        Me.Tbl_OuterPanel.RowCount = 4
        Me.Tbl_OuterPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 77.0!))
        Me.Tbl_OuterPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.Tbl_OuterPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tbl_OuterPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 51.0!))
        Me.Tbl_OuterPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.Tbl_OuterPanel.Size = New System.Drawing.Size(653, 396)
        Me.Tbl_OuterPanel.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Grp_Favourite)
        Me.GroupBox1.Controls.Add(Me.Rb_Favourite)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Nup_NoOfRecords)
        Me.GroupBox1.Controls.Add(Me.Lbl_MnuName)
        Me.GroupBox1.Controls.Add(Me.Rb_Recently)
        Me.GroupBox1.Controls.Add(Me.Lbl_SearchType)
        Me.GroupBox1.Controls.Add(Me.Rb_Frequent)
        Me.GroupBox1.Controls.Add(Me.RB_Functions)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(647, 71)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Grp_Favourite
        '
        Me.Grp_Favourite.Controls.Add(Me.Rb_ViewFavourite)
        Me.Grp_Favourite.Controls.Add(Me.Rb_AddFavourite)
        Me.Grp_Favourite.Enabled = False
        Me.Grp_Favourite.Location = New System.Drawing.Point(490, 8)
        Me.Grp_Favourite.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Grp_Favourite.Name = "Grp_Favourite"
        Me.Grp_Favourite.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Grp_Favourite.Size = New System.Drawing.Size(155, 32)
        Me.Grp_Favourite.TabIndex = 40
        Me.Grp_Favourite.TabStop = False
        '
        'Rb_ViewFavourite
        '
        Me.Rb_ViewFavourite.AutoSize = True
        Me.Rb_ViewFavourite.Location = New System.Drawing.Point(93, 10)
        Me.Rb_ViewFavourite.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Rb_ViewFavourite.Name = "Rb_ViewFavourite"
        Me.Rb_ViewFavourite.Size = New System.Drawing.Size(48, 17)
        Me.Rb_ViewFavourite.TabIndex = 1
        Me.Rb_ViewFavourite.TabStop = True
        Me.Rb_ViewFavourite.Text = "View"
        Me.Rb_ViewFavourite.UseVisualStyleBackColor = True
        '
        'Rb_AddFavourite
        '
        Me.Rb_AddFavourite.AutoSize = True
        Me.Rb_AddFavourite.Location = New System.Drawing.Point(11, 10)
        Me.Rb_AddFavourite.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Rb_AddFavourite.Name = "Rb_AddFavourite"
        Me.Rb_AddFavourite.Size = New System.Drawing.Size(60, 17)
        Me.Rb_AddFavourite.TabIndex = 0
        Me.Rb_AddFavourite.TabStop = True
        Me.Rb_AddFavourite.Text = "To Add"
        Me.Rb_AddFavourite.UseVisualStyleBackColor = True
        '
        'Rb_Favourite
        '
        Me.Rb_Favourite.AutoSize = True
        Me.Rb_Favourite.Location = New System.Drawing.Point(412, 16)
        Me.Rb_Favourite.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Rb_Favourite.Name = "Rb_Favourite"
        Me.Rb_Favourite.Size = New System.Drawing.Size(74, 17)
        Me.Rb_Favourite.TabIndex = 39
        Me.Rb_Favourite.TabStop = True
        Me.Rb_Favourite.Text = "Favourites"
        Me.Rb_Favourite.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(551, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "(SEARCH HERE)"
        '
        'Nup_NoOfRecords
        '
        Me.Nup_NoOfRecords.Enabled = False
        Me.Nup_NoOfRecords.Location = New System.Drawing.Point(200, 45)
        Me.Nup_NoOfRecords.Maximum = New Decimal(New Integer() {44, 0, 0, 0})
        Me.Nup_NoOfRecords.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.Nup_NoOfRecords.Name = "Nup_NoOfRecords"
        Me.Nup_NoOfRecords.ReadOnly = True
        Me.Nup_NoOfRecords.Size = New System.Drawing.Size(75, 20)
        Me.Nup_NoOfRecords.TabIndex = 21
        Me.Nup_NoOfRecords.Value = New Decimal(New Integer() {10, 0, 0, 0})
        Me.Nup_NoOfRecords.Visible = False
        '
        'Lbl_MnuName
        '
        Me.Lbl_MnuName.AutoSize = True
        Me.Lbl_MnuName.Enabled = False
        Me.Lbl_MnuName.Location = New System.Drawing.Point(24, 46)
        Me.Lbl_MnuName.Name = "Lbl_MnuName"
        Me.Lbl_MnuName.Size = New System.Drawing.Size(171, 13)
        Me.Lbl_MnuName.TabIndex = 20
        Me.Lbl_MnuName.Text = "Select Top Most No Of Functions :"
        Me.Lbl_MnuName.Visible = False
        '
        'Rb_Recently
        '
        Me.Rb_Recently.AutoSize = True
        Me.Rb_Recently.Location = New System.Drawing.Point(305, 16)
        Me.Rb_Recently.Name = "Rb_Recently"
        Me.Rb_Recently.Size = New System.Drawing.Size(95, 17)
        Me.Rb_Recently.TabIndex = 18
        Me.Rb_Recently.Text = "Recently Used"
        Me.Rb_Recently.UseVisualStyleBackColor = True
        '
        'Lbl_SearchType
        '
        Me.Lbl_SearchType.AutoSize = True
        Me.Lbl_SearchType.Location = New System.Drawing.Point(24, 16)
        Me.Lbl_SearchType.Name = "Lbl_SearchType"
        Me.Lbl_SearchType.Size = New System.Drawing.Size(62, 13)
        Me.Lbl_SearchType.TabIndex = 17
        Me.Lbl_SearchType.Text = "Search By :"
        '
        'Rb_Frequent
        '
        Me.Rb_Frequent.AutoSize = True
        Me.Rb_Frequent.Location = New System.Drawing.Point(186, 16)
        Me.Rb_Frequent.Name = "Rb_Frequent"
        Me.Rb_Frequent.Size = New System.Drawing.Size(102, 17)
        Me.Rb_Frequent.TabIndex = 16
        Me.Rb_Frequent.Text = "Frequently Used"
        Me.Rb_Frequent.UseVisualStyleBackColor = True
        '
        'RB_Functions
        '
        Me.RB_Functions.AutoSize = True
        Me.RB_Functions.Checked = True
        Me.RB_Functions.Location = New System.Drawing.Point(98, 16)
        Me.RB_Functions.Name = "RB_Functions"
        Me.RB_Functions.Size = New System.Drawing.Size(71, 17)
        Me.RB_Functions.TabIndex = 15
        Me.RB_Functions.TabStop = True
        Me.RB_Functions.Text = "Functions"
        Me.RB_Functions.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Btn_AddToFavourite)
        Me.GroupBox2.Controls.Add(Me.Btn_Cancel)
        Me.GroupBox2.Controls.Add(Me.Btn_Run)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(3, 348)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(647, 45)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        '
        'Btn_AddToFavourite
        '
        Me.Btn_AddToFavourite.Enabled = False
        Me.Btn_AddToFavourite.Location = New System.Drawing.Point(376, 12)
        Me.Btn_AddToFavourite.Name = "Btn_AddToFavourite"
        Me.Btn_AddToFavourite.Size = New System.Drawing.Size(105, 28)
        Me.Btn_AddToFavourite.TabIndex = 2
        Me.Btn_AddToFavourite.Text = "Add To Favourites"
        Me.Btn_AddToFavourite.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(567, 12)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 28)
        Me.Btn_Cancel.TabIndex = 1
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Run
        '
        Me.Btn_Run.Location = New System.Drawing.Point(487, 12)
        Me.Btn_Run.Name = "Btn_Run"
        Me.Btn_Run.Size = New System.Drawing.Size(75, 28)
        Me.Btn_Run.TabIndex = 0
        Me.Btn_Run.Text = "Run"
        Me.Btn_Run.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.DGVResults1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 118)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(647, 224)
        Me.Panel1.TabIndex = 16
        '
        'DGVResults1
        '
        Me.DGVResults1.AllowUserToAddRows = False
        Me.DGVResults1.AllowUserToDeleteRows = False
        Me.DGVResults1.BackgroundColor = System.Drawing.Color.White
        Me.DGVResults1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVResults1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVResults1.Location = New System.Drawing.Point(0, 0)
        Me.DGVResults1.Name = "DGVResults1"
        Me.DGVResults1.ReadOnly = True
        Me.DGVResults1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVResults1.Size = New System.Drawing.Size(647, 224)
        Me.DGVResults1.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 363.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Txt_FunctionName, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Txt_MenuName, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Txt_PanelName, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 80)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(647, 32)
        Me.TableLayoutPanel1.TabIndex = 17
        '
        'Txt_FunctionName
        '
        Me.Txt_FunctionName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Txt_FunctionName.Location = New System.Drawing.Point(288, 3)
        Me.Txt_FunctionName.Multiline = True
        Me.Txt_FunctionName.Name = "Txt_FunctionName"
        Me.Txt_FunctionName.Size = New System.Drawing.Size(357, 26)
        Me.Txt_FunctionName.TabIndex = 0
        '
        'Txt_MenuName
        '
        Me.Txt_MenuName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Txt_MenuName.Location = New System.Drawing.Point(138, 3)
        Me.Txt_MenuName.Multiline = True
        Me.Txt_MenuName.Name = "Txt_MenuName"
        Me.Txt_MenuName.Size = New System.Drawing.Size(144, 26)
        Me.Txt_MenuName.TabIndex = 1
        '
        'Txt_PanelName
        '
        Me.Txt_PanelName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Txt_PanelName.Location = New System.Drawing.Point(38, 3)
        Me.Txt_PanelName.Multiline = True
        Me.Txt_PanelName.Name = "Txt_PanelName"
        Me.Txt_PanelName.Size = New System.Drawing.Size(94, 26)
        Me.Txt_PanelName.TabIndex = 2
        '
        'DataGridFilterExtender1
        '
        Me.DataGridFilterExtender1.DataGridView = Nothing
        GridFilterFactory1.CreateDistinctGridFilters = False
        GridFilterFactory1.DefaultGridFilterType = GetType(GridViewExtensions.GridFilters.TextGridFilter)
        GridFilterFactory1.DefaultShowDateInBetweenOperator = False
        GridFilterFactory1.DefaultShowNumericInBetweenOperator = False
        GridFilterFactory1.HandleEnumerationTypes = True
        GridFilterFactory1.MaximumDistinctValues = 20
        Me.DataGridFilterExtender1.FilterFactory = GridFilterFactory1
        Me.DataGridFilterExtender1.FilterText = ""
        Me.DataGridFilterExtender1.FilterTextVisible = False
        '
        'Frm_Search_and_Run_eCAAT_BI_TS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(653, 396)
        Me.Controls.Add(Me.Tbl_OuterPanel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Search_and_Run_eCAAT_BI_TS"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Search and Run Functions"
        Me.Tbl_OuterPanel.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Grp_Favourite.ResumeLayout(False)
        Me.Grp_Favourite.PerformLayout()
        CType(Me.Nup_NoOfRecords, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.DGVResults1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.DataGridFilterExtender1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' The outer table stacks four rows: search options at 77 px, filter boxes at 38 px, the grid
    ''' taking all remaining height, and buttons at 51 px.
    ''' </summary>
    Friend WithEvents Tbl_OuterPanel As TableLayoutPanel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Rb_Recently As RadioButton
    Friend WithEvents Lbl_SearchType As Label
    Friend WithEvents Rb_Frequent As RadioButton
    ''' <summary>
    ''' This is the only search option checked in the designer, so the dialog opens in function
    ''' search.
    ''' </summary>
    Friend WithEvents RB_Functions As RadioButton
    ''' <summary>
    ''' Its factory builds text filters by default with at most 20 distinct values, but DataGridView
    ''' is set to Nothing, so it filters no grid until one is assigned.
    ''' </summary>
    Friend WithEvents DataGridFilterExtender1 As GridViewExtensions.DataGridFilterExtender
    Friend WithEvents DGVResults As MyDataGridViewResults.MyDataGridViewResults
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Btn_Cancel As Button
    Friend WithEvents Btn_Run As Button
    ''' <summary>
    ''' The designer limits this to 10 through 44, starting at 10, and makes it read-only, so only
    ''' the arrows or code change it. It starts hidden and disabled.
    ''' </summary>
    Friend WithEvents Nup_NoOfRecords As NumericUpDown
    Friend WithEvents Lbl_MnuName As Label
    Friend WithEvents Panel1 As Panel
    ''' <summary>
    ''' Column 0 is a 35 px blank, and columns 1 to 3 hold the panel, menu and function boxes in
    ''' that order.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Txt_FunctionName As TextBox
    Friend WithEvents Txt_MenuName As TextBox
    Friend WithEvents Txt_PanelName As TextBox
    ''' <summary>
    ''' The grid is read-only, selects whole rows and blocks adding or deleting rows, so users can
    ''' only pick a row.
    ''' </summary>
    Friend WithEvents DGVResults1 As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents Rb_Favourite As RadioButton
    Friend WithEvents Btn_AddToFavourite As Button
    ''' <summary>
    ''' Starts disabled, as does the Add To Favourites button.
    ''' </summary>
    Friend WithEvents Grp_Favourite As GroupBox
    ''' <summary>
    ''' These two buttons sit inside Grp_Favourite, so they form their own radio group apart from
    ''' the search-type buttons and share its disabled state.
    ''' </summary>
    Friend WithEvents Rb_ViewFavourite As RadioButton
    Friend WithEvents Rb_AddFavourite As RadioButton
End Class
