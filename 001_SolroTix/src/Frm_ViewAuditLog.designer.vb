<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_ViewAuditLog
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
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.CmdExport = New System.Windows.Forms.Button()
        Me.btn_Export = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.RadioDayWise = New System.Windows.Forms.RadioButton()
        Me.RadioFunctionWise = New System.Windows.Forms.RadioButton()
        Me.RadioAuditWise = New System.Windows.Forms.RadioButton()
        Me.RadioFileWise = New System.Windows.Forms.RadioButton()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgv_ViewAuditLog = New System.Windows.Forms.DataGridView()
        Me.DataGridFilterExtender1 = New GridViewExtensions.DataGridFilterExtender(Me.components)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.dgv_ViewAuditLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridFilterExtender1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.FlowLayoutPanel1)
        Me.SplitContainer1.Panel1MinSize = 125
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(831, 412)
        Me.SplitContainer1.SplitterDistance = 125
        Me.SplitContainer1.TabIndex = 2
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.CmdExport, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btn_Export, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 114)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(125, 298)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'CmdExport
        '
        Me.CmdExport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmdExport.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CmdExport.Location = New System.Drawing.Point(3, 35)
        Me.CmdExport.Name = "CmdExport"
        Me.CmdExport.Size = New System.Drawing.Size(119, 26)
        Me.CmdExport.TabIndex = 1
        Me.CmdExport.Text = "&Copy"
        Me.CmdExport.UseVisualStyleBackColor = True
        '
        'btn_Export
        '
        Me.btn_Export.Location = New System.Drawing.Point(3, 67)
        Me.btn_Export.Name = "btn_Export"
        Me.btn_Export.Size = New System.Drawing.Size(119, 23)
        Me.btn_Export.TabIndex = 2
        Me.btn_Export.Text = "&Export"
        Me.btn_Export.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.RadioDayWise)
        Me.FlowLayoutPanel1.Controls.Add(Me.RadioFunctionWise)
        Me.FlowLayoutPanel1.Controls.Add(Me.RadioAuditWise)
        Me.FlowLayoutPanel1.Controls.Add(Me.RadioFileWise)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(125, 114)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'RadioDayWise
        '
        Me.RadioDayWise.AutoSize = True
        Me.RadioDayWise.Checked = True
        Me.RadioDayWise.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioDayWise.Location = New System.Drawing.Point(3, 3)
        Me.RadioDayWise.Name = "RadioDayWise"
        Me.RadioDayWise.Size = New System.Drawing.Size(71, 17)
        Me.RadioDayWise.TabIndex = 0
        Me.RadioDayWise.TabStop = True
        Me.RadioDayWise.Text = "Day Wise"
        Me.RadioDayWise.UseVisualStyleBackColor = True
        '
        'RadioFunctionWise
        '
        Me.RadioFunctionWise.AutoSize = True
        Me.RadioFunctionWise.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioFunctionWise.Location = New System.Drawing.Point(3, 26)
        Me.RadioFunctionWise.Name = "RadioFunctionWise"
        Me.RadioFunctionWise.Size = New System.Drawing.Size(93, 17)
        Me.RadioFunctionWise.TabIndex = 1
        Me.RadioFunctionWise.Text = "Function Wise"
        Me.RadioFunctionWise.UseVisualStyleBackColor = True
        '
        'RadioAuditWise
        '
        Me.RadioAuditWise.AutoSize = True
        Me.RadioAuditWise.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioAuditWise.Location = New System.Drawing.Point(3, 49)
        Me.RadioAuditWise.Name = "RadioAuditWise"
        Me.RadioAuditWise.Size = New System.Drawing.Size(76, 17)
        Me.RadioAuditWise.TabIndex = 3
        Me.RadioAuditWise.Text = "Audit Wise"
        Me.RadioAuditWise.UseVisualStyleBackColor = True
        '
        'RadioFileWise
        '
        Me.RadioFileWise.AutoSize = True
        Me.RadioFileWise.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioFileWise.Location = New System.Drawing.Point(3, 72)
        Me.RadioFileWise.Name = "RadioFileWise"
        Me.RadioFileWise.Size = New System.Drawing.Size(68, 17)
        Me.RadioFileWise.TabIndex = 2
        Me.RadioFileWise.Text = "File Wise"
        Me.RadioFileWise.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.TableLayoutPanel2)
        Me.SplitContainer2.Panel2Collapsed = True
        Me.SplitContainer2.Size = New System.Drawing.Size(702, 412)
        Me.SplitContainer2.SplitterDistance = 175
        Me.SplitContainer2.TabIndex = 2
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.dgv_ViewAuditLog, 0, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 76.66666!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 23.33333!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 365.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 112.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(702, 412)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'dgv_ViewAuditLog
        '
        Me.dgv_ViewAuditLog.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.dgv_ViewAuditLog.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_ViewAuditLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgv_ViewAuditLog.Location = New System.Drawing.Point(3, 49)
        Me.dgv_ViewAuditLog.Name = "dgv_ViewAuditLog"
        Me.dgv_ViewAuditLog.ReadOnly = True
        Me.dgv_ViewAuditLog.Size = New System.Drawing.Size(696, 360)
        Me.dgv_ViewAuditLog.TabIndex = 1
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
        'Frm_ViewAuditLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(831, 412)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_ViewAuditLog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "View Audit log"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.dgv_ViewAuditLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridFilterExtender1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CmdExport As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents RadioDayWise As System.Windows.Forms.RadioButton
    Friend WithEvents RadioFunctionWise As System.Windows.Forms.RadioButton
    Friend WithEvents RadioAuditWise As System.Windows.Forms.RadioButton
    Friend WithEvents RadioFileWise As System.Windows.Forms.RadioButton
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents dgv_ViewAuditLog As System.Windows.Forms.DataGridView
    Friend WithEvents MyDataGridView1 As SolroTix.MyDataGridView.MyDataGridView
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DataGridFilterExtender1 As GridViewExtensions.DataGridFilterExtender
    Friend WithEvents btn_Export As System.Windows.Forms.Button
End Class
