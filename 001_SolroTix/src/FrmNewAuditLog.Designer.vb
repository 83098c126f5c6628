<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmNewAuditLog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmNewAuditLog))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabCtrlAuditLog = New System.Windows.Forms.CustomTabControl()
        Me.DayWise = New System.Windows.Forms.TabPage()
        Me.DGVDayWise = New System.Windows.Forms.DataGridView()
        Me.Sl_No = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Day = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Choose = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.FunctionWise = New System.Windows.Forms.TabPage()
        Me.DGVFunctionWise = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.AuditWise = New System.Windows.Forms.TabPage()
        Me.DGVAuditWise = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.FileWise = New System.Windows.Forms.TabPage()
        Me.DGVFileWise = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioDayWise = New System.Windows.Forms.RadioButton()
        Me.RadioFunctionWise = New System.Windows.Forms.RadioButton()
        Me.RadioAuditWise = New System.Windows.Forms.RadioButton()
        Me.RadioFileWise = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.CmdHelp = New System.Windows.Forms.Button()
        Me.CmdCancel = New System.Windows.Forms.Button()
        Me.CmdView = New System.Windows.Forms.Button()
        Me.CmdClear = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabCtrlAuditLog.SuspendLayout()
        Me.DayWise.SuspendLayout()
        CType(Me.DGVDayWise, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FunctionWise.SuspendLayout()
        CType(Me.DGVFunctionWise, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AuditWise.SuspendLayout()
        CType(Me.DGVAuditWise, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FileWise.SuspendLayout()
        CType(Me.DGVFileWise, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.TabCtrlAuditLog, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'TabCtrlAuditLog
        '
        Me.TabCtrlAuditLog.Controls.Add(Me.DayWise)
        Me.TabCtrlAuditLog.Controls.Add(Me.FunctionWise)
        Me.TabCtrlAuditLog.Controls.Add(Me.AuditWise)
        Me.TabCtrlAuditLog.Controls.Add(Me.FileWise)
        Me.TabCtrlAuditLog.DisplayStyle = System.Windows.Forms.TabStyle.Dotnet
        Me.TabCtrlAuditLog.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.MenuHighlight
        Me.TabCtrlAuditLog.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.HotTrack
        Me.TabCtrlAuditLog.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.ForestGreen
        Me.TabCtrlAuditLog.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.TabCtrlAuditLog.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.DarkRed
        Me.TabCtrlAuditLog.DisplayStyleProvider.FocusColor = System.Drawing.Color.DarkOrange
        Me.TabCtrlAuditLog.DisplayStyleProvider.FocusTrack = False
        Me.TabCtrlAuditLog.DisplayStyleProvider.HotTrack = True
        Me.TabCtrlAuditLog.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TabCtrlAuditLog.DisplayStyleProvider.Opacity = 1.0!
        Me.TabCtrlAuditLog.DisplayStyleProvider.Overlap = 16
        Me.TabCtrlAuditLog.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.TabCtrlAuditLog.DisplayStyleProvider.Radius = 24
        Me.TabCtrlAuditLog.DisplayStyleProvider.ShowTabCloser = False
        Me.TabCtrlAuditLog.DisplayStyleProvider.TextColor = System.Drawing.Color.Blue
        Me.TabCtrlAuditLog.DisplayStyleProvider.TextColorDisabled = System.Drawing.Color.White
        Me.TabCtrlAuditLog.DisplayStyleProvider.TextColorSelected = System.Drawing.Color.Tomato
        Me.TabCtrlAuditLog.HotTrack = True
        resources.ApplyResources(Me.TabCtrlAuditLog, "TabCtrlAuditLog")
        Me.TabCtrlAuditLog.Name = "TabCtrlAuditLog"
        Me.TabCtrlAuditLog.SelectedIndex = 0
        '
        'DayWise
        '
        Me.DayWise.BackColor = System.Drawing.SystemColors.Control
        Me.DayWise.Controls.Add(Me.DGVDayWise)
        resources.ApplyResources(Me.DayWise, "DayWise")
        Me.DayWise.Name = "DayWise"
        '
        'DGVDayWise
        '
        Me.DGVDayWise.AllowUserToAddRows = False
        Me.DGVDayWise.AllowUserToDeleteRows = False
        Me.DGVDayWise.BackgroundColor = System.Drawing.Color.White
        Me.DGVDayWise.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVDayWise.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Sl_No, Me.Day, Me.Choose})
        resources.ApplyResources(Me.DGVDayWise, "DGVDayWise")
        Me.DGVDayWise.Name = "DGVDayWise"
        Me.DGVDayWise.RowHeadersVisible = False
        '
        'Sl_No
        '
        resources.ApplyResources(Me.Sl_No, "Sl_No")
        Me.Sl_No.Name = "Sl_No"
        '
        'Day
        '
        resources.ApplyResources(Me.Day, "Day")
        Me.Day.Name = "Day"
        Me.Day.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Choose
        '
        resources.ApplyResources(Me.Choose, "Choose")
        Me.Choose.Name = "Choose"
        '
        'FunctionWise
        '
        Me.FunctionWise.Controls.Add(Me.DGVFunctionWise)
        resources.ApplyResources(Me.FunctionWise, "FunctionWise")
        Me.FunctionWise.Name = "FunctionWise"
        Me.FunctionWise.UseVisualStyleBackColor = True
        '
        'DGVFunctionWise
        '
        Me.DGVFunctionWise.AllowUserToAddRows = False
        Me.DGVFunctionWise.AllowUserToDeleteRows = False
        Me.DGVFunctionWise.BackgroundColor = System.Drawing.Color.White
        Me.DGVFunctionWise.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVFunctionWise.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewCheckBoxColumn1})
        resources.ApplyResources(Me.DGVFunctionWise, "DGVFunctionWise")
        Me.DGVFunctionWise.Name = "DGVFunctionWise"
        Me.DGVFunctionWise.RowHeadersVisible = False
        '
        'DataGridViewTextBoxColumn1
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewCheckBoxColumn1
        '
        resources.ApplyResources(Me.DataGridViewCheckBoxColumn1, "DataGridViewCheckBoxColumn1")
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        '
        'AuditWise
        '
        Me.AuditWise.Controls.Add(Me.DGVAuditWise)
        resources.ApplyResources(Me.AuditWise, "AuditWise")
        Me.AuditWise.Name = "AuditWise"
        Me.AuditWise.UseVisualStyleBackColor = True
        '
        'DGVAuditWise
        '
        Me.DGVAuditWise.AllowUserToAddRows = False
        Me.DGVAuditWise.AllowUserToDeleteRows = False
        Me.DGVAuditWise.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGVAuditWise.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.DGVAuditWise.BackgroundColor = System.Drawing.Color.White
        Me.DGVAuditWise.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVAuditWise.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewCheckBoxColumn2})
        resources.ApplyResources(Me.DGVAuditWise, "DGVAuditWise")
        Me.DGVAuditWise.Name = "DGVAuditWise"
        Me.DGVAuditWise.RowHeadersVisible = False
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.FillWeight = 38.07108!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn3, "DataGridViewTextBoxColumn3")
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn4.FillWeight = 167.3433!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn4, "DataGridViewTextBoxColumn4")
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewCheckBoxColumn2
        '
        Me.DataGridViewCheckBoxColumn2.FillWeight = 94.58567!
        resources.ApplyResources(Me.DataGridViewCheckBoxColumn2, "DataGridViewCheckBoxColumn2")
        Me.DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        '
        'FileWise
        '
        Me.FileWise.Controls.Add(Me.DGVFileWise)
        resources.ApplyResources(Me.FileWise, "FileWise")
        Me.FileWise.Name = "FileWise"
        Me.FileWise.UseVisualStyleBackColor = True
        '
        'DGVFileWise
        '
        Me.DGVFileWise.AllowUserToAddRows = False
        Me.DGVFileWise.AllowUserToDeleteRows = False
        Me.DGVFileWise.BackgroundColor = System.Drawing.Color.White
        Me.DGVFileWise.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVFileWise.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewCheckBoxColumn3})
        resources.ApplyResources(Me.DGVFileWise, "DGVFileWise")
        Me.DGVFileWise.Name = "DGVFileWise"
        Me.DGVFileWise.RowHeadersVisible = False
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.FillWeight = 78.64863!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn5, "DataGridViewTextBoxColumn5")
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn6.FillWeight = 114.7524!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn6, "DataGridViewTextBoxColumn6")
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewCheckBoxColumn3
        '
        resources.ApplyResources(Me.DataGridViewCheckBoxColumn3, "DataGridViewCheckBoxColumn3")
        Me.DataGridViewCheckBoxColumn3.Name = "DataGridViewCheckBoxColumn3"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioDayWise)
        Me.GroupBox1.Controls.Add(Me.RadioFunctionWise)
        Me.GroupBox1.Controls.Add(Me.RadioAuditWise)
        Me.GroupBox1.Controls.Add(Me.RadioFileWise)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'RadioDayWise
        '
        Me.RadioDayWise.Checked = True
        resources.ApplyResources(Me.RadioDayWise, "RadioDayWise")
        Me.RadioDayWise.Name = "RadioDayWise"
        Me.RadioDayWise.TabStop = True
        Me.RadioDayWise.UseVisualStyleBackColor = True
        '
        'RadioFunctionWise
        '
        resources.ApplyResources(Me.RadioFunctionWise, "RadioFunctionWise")
        Me.RadioFunctionWise.Name = "RadioFunctionWise"
        Me.RadioFunctionWise.UseVisualStyleBackColor = True
        '
        'RadioAuditWise
        '
        resources.ApplyResources(Me.RadioAuditWise, "RadioAuditWise")
        Me.RadioAuditWise.Name = "RadioAuditWise"
        Me.RadioAuditWise.UseVisualStyleBackColor = True
        '
        'RadioFileWise
        '
        resources.ApplyResources(Me.RadioFileWise, "RadioFileWise")
        Me.RadioFileWise.Name = "RadioFileWise"
        Me.RadioFileWise.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.CmdHelp, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.CmdCancel, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.CmdView, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.CmdClear, 2, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'CmdHelp
        '
        resources.ApplyResources(Me.CmdHelp, "CmdHelp")
        Me.CmdHelp.Name = "CmdHelp"
        Me.CmdHelp.UseVisualStyleBackColor = True
        '
        'CmdCancel
        '
        resources.ApplyResources(Me.CmdCancel, "CmdCancel")
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.UseVisualStyleBackColor = True
        '
        'CmdView
        '
        resources.ApplyResources(Me.CmdView, "CmdView")
        Me.CmdView.Name = "CmdView"
        Me.CmdView.UseVisualStyleBackColor = True
        '
        'CmdClear
        '
        resources.ApplyResources(Me.CmdClear, "CmdClear")
        Me.CmdClear.Name = "CmdClear"
        Me.CmdClear.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.FillWeight = 78.64863!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn7, "DataGridViewTextBoxColumn7")
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn8.FillWeight = 114.7524!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn8, "DataGridViewTextBoxColumn8")
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'FrmNewAuditLog
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmNewAuditLog"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabCtrlAuditLog.ResumeLayout(False)
        Me.DayWise.ResumeLayout(False)
        CType(Me.DGVDayWise, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FunctionWise.ResumeLayout(False)
        CType(Me.DGVFunctionWise, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AuditWise.ResumeLayout(False)
        CType(Me.DGVAuditWise, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FileWise.ResumeLayout(False)
        CType(Me.DGVFileWise, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioDayWise As System.Windows.Forms.RadioButton
    Friend WithEvents RadioFunctionWise As System.Windows.Forms.RadioButton
    Friend WithEvents RadioAuditWise As System.Windows.Forms.RadioButton
    Friend WithEvents RadioFileWise As System.Windows.Forms.RadioButton
    Friend WithEvents TabCtrlAuditLog As System.Windows.Forms.CustomTabControl
    Friend WithEvents DayWise As System.Windows.Forms.TabPage
    Friend WithEvents FunctionWise As System.Windows.Forms.TabPage
    Friend WithEvents AuditWise As System.Windows.Forms.TabPage
    Friend WithEvents FileWise As System.Windows.Forms.TabPage
    Friend WithEvents DGVDayWise As System.Windows.Forms.DataGridView
    Friend WithEvents DGVFunctionWise As System.Windows.Forms.DataGridView
    Friend WithEvents DGVAuditWise As System.Windows.Forms.DataGridView
    Friend WithEvents DGVFileWise As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CmdHelp As System.Windows.Forms.Button
    Friend WithEvents CmdCancel As System.Windows.Forms.Button
    Friend WithEvents CmdView As System.Windows.Forms.Button
    Friend WithEvents CmdClear As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Sl_No As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Day As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Choose As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn2 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn3 As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
