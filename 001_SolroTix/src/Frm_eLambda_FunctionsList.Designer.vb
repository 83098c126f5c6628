<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_eLambda_FunctionsList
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
        Dim DefaultGridFilterFactory1 As GridViewExtensions.GridFilterFactories.DefaultGridFilterFactory = New GridViewExtensions.GridFilterFactories.DefaultGridFilterFactory()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_eLambda_FunctionsList))
        Me.DataGridFilterExtender1 = New GridViewExtensions.DataGridFilterExtender(Me.components)
        Me.Txt_FunctionName = New System.Windows.Forms.TextBox()
        Me.Txt_MenuName = New System.Windows.Forms.TextBox()
        Me.DGVResults1 = New System.Windows.Forms.DataGridView()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Run = New System.Windows.Forms.Button()
        Me.Txt_PanelName = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Tbl_OuterPanel = New System.Windows.Forms.TableLayoutPanel()
        CType(Me.DataGridFilterExtender1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVResults1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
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
        'Txt_FunctionName
        '
        Me.Txt_FunctionName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Txt_FunctionName.Location = New System.Drawing.Point(288, 3)
        Me.Txt_FunctionName.Multiline = True
        Me.Txt_FunctionName.Name = "Txt_FunctionName"
        Me.Txt_FunctionName.Size = New System.Drawing.Size(358, 25)
        Me.Txt_FunctionName.TabIndex = 0
        '
        'Txt_MenuName
        '
        Me.Txt_MenuName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Txt_MenuName.Location = New System.Drawing.Point(138, 3)
        Me.Txt_MenuName.Multiline = True
        Me.Txt_MenuName.Name = "Txt_MenuName"
        Me.Txt_MenuName.Size = New System.Drawing.Size(144, 25)
        Me.Txt_MenuName.TabIndex = 1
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
        Me.DGVResults1.Size = New System.Drawing.Size(649, 305)
        Me.DGVResults1.TabIndex = 0
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(567, 10)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 28)
        Me.Btn_Cancel.TabIndex = 1
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Run
        '
        Me.Btn_Run.Location = New System.Drawing.Point(487, 10)
        Me.Btn_Run.Name = "Btn_Run"
        Me.Btn_Run.Size = New System.Drawing.Size(75, 28)
        Me.Btn_Run.TabIndex = 0
        Me.Btn_Run.Text = "Run"
        Me.Btn_Run.UseVisualStyleBackColor = True
        '
        'Txt_PanelName
        '
        Me.Txt_PanelName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Txt_PanelName.Location = New System.Drawing.Point(38, 3)
        Me.Txt_PanelName.Multiline = True
        Me.Txt_PanelName.Name = "Txt_PanelName"
        Me.Txt_PanelName.Size = New System.Drawing.Size(94, 25)
        Me.Txt_PanelName.TabIndex = 2
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Btn_Cancel)
        Me.GroupBox2.Controls.Add(Me.Btn_Run)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(3, 351)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(649, 42)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.DGVResults1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 40)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(649, 305)
        Me.Panel1.TabIndex = 16
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 364.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Txt_FunctionName, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Txt_MenuName, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Txt_PanelName, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(649, 31)
        Me.TableLayoutPanel1.TabIndex = 17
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
        Me.Tbl_OuterPanel.Name = "Tbl_OuterPanel"
        Me.Tbl_OuterPanel.RowCount = 3
        Me.Tbl_OuterPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.Tbl_OuterPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tbl_OuterPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.Tbl_OuterPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.Tbl_OuterPanel.Size = New System.Drawing.Size(655, 396)
        Me.Tbl_OuterPanel.TabIndex = 1
        '
        'Frm_eLambda_FunctionsList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(655, 396)
        Me.Controls.Add(Me.Tbl_OuterPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_eLambda_FunctionsList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "eLambda Functions List"
        CType(Me.DataGridFilterExtender1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVResults1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Tbl_OuterPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DataGridFilterExtender1 As GridViewExtensions.DataGridFilterExtender
    Friend WithEvents Txt_FunctionName As TextBox
    Friend WithEvents Txt_MenuName As TextBox
    Friend WithEvents DGVResults1 As DataGridView
    Friend WithEvents Btn_Cancel As Button
    Friend WithEvents Btn_Run As Button
    Friend WithEvents Txt_PanelName As TextBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Tbl_OuterPanel As TableLayoutPanel
End Class
