<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_OneClickFunctions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DefaultGridFilterFactory1 As GridViewExtensions.GridFilterFactories.DefaultGridFilterFactory = New GridViewExtensions.GridFilterFactories.DefaultGridFilterFactory()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_OneClickFunctions))
        Me.DataGridFilterExtender1 = New GridViewExtensions.DataGridFilterExtender(Me.components)
        Me.Txt_MenuName = New System.Windows.Forms.TextBox()
        Me.Txt_FunctionName = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Txt_PanelName = New System.Windows.Forms.TextBox()
        Me.DGVResults1 = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Run = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Tbl_OuterPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_Help = New System.Windows.Forms.Button()
        CType(Me.DataGridFilterExtender1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DGVResults1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Tbl_OuterPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridFilterExtender1
        '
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
        '
        'Txt_MenuName
        '
        Me.Txt_MenuName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Txt_MenuName.Location = New System.Drawing.Point(184, 4)
        Me.Txt_MenuName.Margin = New System.Windows.Forms.Padding(4)
        Me.Txt_MenuName.Multiline = True
        Me.Txt_MenuName.Name = "Txt_MenuName"
        Me.Txt_MenuName.Size = New System.Drawing.Size(192, 31)
        Me.Txt_MenuName.TabIndex = 1
        '
        'Txt_FunctionName
        '
        Me.Txt_FunctionName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Txt_FunctionName.Location = New System.Drawing.Point(384, 4)
        Me.Txt_FunctionName.Margin = New System.Windows.Forms.Padding(4)
        Me.Txt_FunctionName.Multiline = True
        Me.Txt_FunctionName.Name = "Txt_FunctionName"
        Me.Txt_FunctionName.Size = New System.Drawing.Size(704, 31)
        Me.Txt_FunctionName.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 47.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 133.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 712.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Txt_FunctionName, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Txt_MenuName, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Txt_PanelName, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(760, 39)
        Me.TableLayoutPanel1.TabIndex = 17
        '
        'Txt_PanelName
        '
        Me.Txt_PanelName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Txt_PanelName.Location = New System.Drawing.Point(51, 4)
        Me.Txt_PanelName.Margin = New System.Windows.Forms.Padding(4)
        Me.Txt_PanelName.Multiline = True
        Me.Txt_PanelName.Name = "Txt_PanelName"
        Me.Txt_PanelName.Size = New System.Drawing.Size(125, 31)
        Me.Txt_PanelName.TabIndex = 2
        '
        'DGVResults1
        '
        Me.DGVResults1.AllowUserToAddRows = False
        Me.DGVResults1.AllowUserToDeleteRows = False
        Me.DGVResults1.BackgroundColor = System.Drawing.Color.White
        Me.DGVResults1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVResults1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVResults1.Location = New System.Drawing.Point(0, 0)
        Me.DGVResults1.Margin = New System.Windows.Forms.Padding(4)
        Me.DGVResults1.Name = "DGVResults1"
        Me.DGVResults1.ReadOnly = True
        Me.DGVResults1.RowHeadersWidth = 51
        Me.DGVResults1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVResults1.Size = New System.Drawing.Size(760, 394)
        Me.DGVResults1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.DGVResults1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(4, 51)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(760, 394)
        Me.Panel1.TabIndex = 16
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(636, 15)
        Me.Btn_Cancel.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(100, 34)
        Me.Btn_Cancel.TabIndex = 1
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Run
        '
        Me.Btn_Run.Location = New System.Drawing.Point(529, 15)
        Me.Btn_Run.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_Run.Name = "Btn_Run"
        Me.Btn_Run.Size = New System.Drawing.Size(100, 34)
        Me.Btn_Run.TabIndex = 0
        Me.Btn_Run.Text = "Run"
        Me.Btn_Run.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Btn_Help)
        Me.GroupBox2.Controls.Add(Me.Btn_Cancel)
        Me.GroupBox2.Controls.Add(Me.Btn_Run)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(4, 453)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(760, 55)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        '
        'Tbl_OuterPanel
        '
        Me.Tbl_OuterPanel.ColumnCount = 1
        Me.Tbl_OuterPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tbl_OuterPanel.Controls.Add(Me.GroupBox2, 0, 2)
        Me.Tbl_OuterPanel.Controls.Add(Me.Panel1, 0, 1)
        Me.Tbl_OuterPanel.Controls.Add(Me.TableLayoutPanel1, 0, 0)
        Me.Tbl_OuterPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tbl_OuterPanel.Location = New System.Drawing.Point(0, 0)
        Me.Tbl_OuterPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.Tbl_OuterPanel.Name = "Tbl_OuterPanel"
        Me.Tbl_OuterPanel.RowCount = 3
        Me.Tbl_OuterPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 47.0!))
        Me.Tbl_OuterPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tbl_OuterPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 63.0!))
        Me.Tbl_OuterPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.Tbl_OuterPanel.Size = New System.Drawing.Size(768, 512)
        Me.Tbl_OuterPanel.TabIndex = 1
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(9, 15)
        Me.Btn_Help.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(100, 34)
        Me.Btn_Help.TabIndex = 2
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Frm_OneClickFunctions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(768, 512)
        Me.Controls.Add(Me.Tbl_OuterPanel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_OneClickFunctions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Run Click In One Click"
        CType(Me.DataGridFilterExtender1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.DGVResults1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.Tbl_OuterPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DataGridFilterExtender1 As GridViewExtensions.DataGridFilterExtender
    Friend WithEvents Txt_MenuName As Windows.Forms.TextBox
    Friend WithEvents Txt_FunctionName As Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel1 As Windows.Forms.TableLayoutPanel
    Friend WithEvents Txt_PanelName As Windows.Forms.TextBox
    Friend WithEvents DGVResults1 As Windows.Forms.DataGridView
    Friend WithEvents Panel1 As Windows.Forms.Panel
    Friend WithEvents Btn_Cancel As Windows.Forms.Button
    Friend WithEvents Btn_Run As Windows.Forms.Button
    Friend WithEvents GroupBox2 As Windows.Forms.GroupBox
    Friend WithEvents Tbl_OuterPanel As Windows.Forms.TableLayoutPanel
    Friend WithEvents Btn_Help As Windows.Forms.Button
End Class
