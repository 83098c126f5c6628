<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTrendAnalysis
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTrendAnalysis))
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.lblGrp = New System.Windows.Forms.Label()
        Me.cbogrpbyFld = New System.Windows.Forms.ComboBox()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ForecastNum = New System.Windows.Forms.NumericUpDown()
        Me.chkForecast = New System.Windows.Forms.CheckBox()
        Me.dgvGrpUnits = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblTrenSelect = New System.Windows.Forms.Label()
        Me.SelectFields = New System.Windows.Forms.TabPage()
        Me.cboTrendFld = New System.Windows.Forms.ComboBox()
        Me.grpInput = New System.Windows.Forms.GroupBox()
        Me.lblRefSelect = New System.Windows.Forms.Label()
        Me.cborefernceFld = New System.Windows.Forms.ComboBox()
        Me.grpRefernce = New System.Windows.Forms.GroupBox()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.tabCtrlTrend = New System.Windows.Forms.CustomTabControl()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        CType(Me.ForecastNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvGrpUnits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SelectFields.SuspendLayout()
        Me.grpInput.SuspendLayout()
        Me.grpRefernce.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tabCtrlTrend.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn2.HeaderText = "Number of Records"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 130
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.HeaderText = "Audit Units"
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.ReadOnly = True
        Me.DataGridViewCheckBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewCheckBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewCheckBoxColumn1.Width = 90
        '
        'lblGrp
        '
        Me.lblGrp.AutoSize = True
        Me.lblGrp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGrp.Location = New System.Drawing.Point(12, 16)
        Me.lblGrp.Name = "lblGrp"
        Me.lblGrp.Size = New System.Drawing.Size(98, 13)
        Me.lblGrp.TabIndex = 1
        Me.lblGrp.Text = "Group By Unit Field"
        '
        'cbogrpbyFld
        '
        Me.cbogrpbyFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbogrpbyFld.FormattingEnabled = True
        Me.cbogrpbyFld.Location = New System.Drawing.Point(145, 13)
        Me.cbogrpbyFld.Name = "cbogrpbyFld"
        Me.cbogrpbyFld.Size = New System.Drawing.Size(214, 21)
        Me.cbogrpbyFld.TabIndex = 0
        '
        'Column2
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column2.HeaderText = "Number of Records"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 130
        '
        'Column3
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle4
        Me.Column3.HeaderText = "Unit Name"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 150
        '
        'Column1
        '
        Me.Column1.HeaderText = "Audit Units"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column1.Width = 90
        '
        'ForecastNum
        '
        Me.ForecastNum.Location = New System.Drawing.Point(145, 47)
        Me.ForecastNum.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.ForecastNum.Name = "ForecastNum"
        Me.ForecastNum.Size = New System.Drawing.Size(51, 20)
        Me.ForecastNum.TabIndex = 4
        '
        'chkForecast
        '
        Me.chkForecast.AutoSize = True
        Me.chkForecast.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkForecast.Location = New System.Drawing.Point(15, 48)
        Me.chkForecast.Name = "chkForecast"
        Me.chkForecast.Size = New System.Drawing.Size(67, 17)
        Me.chkForecast.TabIndex = 3
        Me.chkForecast.Text = "Forecast"
        Me.chkForecast.UseVisualStyleBackColor = True
        '
        'dgvGrpUnits
        '
        Me.dgvGrpUnits.AllowUserToAddRows = False
        Me.dgvGrpUnits.AllowUserToDeleteRows = False
        Me.dgvGrpUnits.BackgroundColor = System.Drawing.Color.White
        Me.dgvGrpUnits.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvGrpUnits.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvGrpUnits.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvGrpUnits.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column3, Me.Column2})
        Me.dgvGrpUnits.Location = New System.Drawing.Point(15, 73)
        Me.dgvGrpUnits.Name = "dgvGrpUnits"
        Me.dgvGrpUnits.ReadOnly = True
        Me.dgvGrpUnits.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvGrpUnits.RowHeadersVisible = False
        Me.dgvGrpUnits.Size = New System.Drawing.Size(375, 214)
        Me.dgvGrpUnits.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ForecastNum)
        Me.GroupBox1.Controls.Add(Me.chkForecast)
        Me.GroupBox1.Controls.Add(Me.dgvGrpUnits)
        Me.GroupBox1.Controls.Add(Me.lblGrp)
        Me.GroupBox1.Controls.Add(Me.cbogrpbyFld)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(407, 293)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'lblTrenSelect
        '
        Me.lblTrenSelect.AutoSize = True
        Me.lblTrenSelect.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTrenSelect.Location = New System.Drawing.Point(30, 61)
        Me.lblTrenSelect.Name = "lblTrenSelect"
        Me.lblTrenSelect.Size = New System.Drawing.Size(60, 13)
        Me.lblTrenSelect.TabIndex = 3
        Me.lblTrenSelect.Text = "Trend Field"
        '
        'SelectFields
        '
        Me.SelectFields.AccessibleName = "tabCtrlSelectFields"
        Me.SelectFields.BackColor = System.Drawing.SystemColors.Control
        Me.SelectFields.Controls.Add(Me.GroupBox1)
        Me.SelectFields.Location = New System.Drawing.Point(4, 27)
        Me.SelectFields.Name = "SelectFields"
        Me.SelectFields.Padding = New System.Windows.Forms.Padding(3)
        Me.SelectFields.Size = New System.Drawing.Size(429, 300)
        Me.SelectFields.TabIndex = 1
        Me.SelectFields.Text = "Group By"
        '
        'cboTrendFld
        '
        Me.cboTrendFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTrendFld.FormattingEnabled = True
        Me.cboTrendFld.Location = New System.Drawing.Point(163, 58)
        Me.cboTrendFld.Name = "cboTrendFld"
        Me.cboTrendFld.Size = New System.Drawing.Size(214, 21)
        Me.cboTrendFld.TabIndex = 2
        '
        'grpInput
        '
        Me.grpInput.Controls.Add(Me.lblTrenSelect)
        Me.grpInput.Controls.Add(Me.cboTrendFld)
        Me.grpInput.Location = New System.Drawing.Point(6, 16)
        Me.grpInput.Name = "grpInput"
        Me.grpInput.Size = New System.Drawing.Size(407, 121)
        Me.grpInput.TabIndex = 0
        Me.grpInput.TabStop = False
        Me.grpInput.Text = "Select Trend Field"
        '
        'lblRefSelect
        '
        Me.lblRefSelect.AutoSize = True
        Me.lblRefSelect.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblRefSelect.Location = New System.Drawing.Point(30, 61)
        Me.lblRefSelect.Name = "lblRefSelect"
        Me.lblRefSelect.Size = New System.Drawing.Size(82, 13)
        Me.lblRefSelect.TabIndex = 3
        Me.lblRefSelect.Text = "Reference Field"
        '
        'cborefernceFld
        '
        Me.cborefernceFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cborefernceFld.FormattingEnabled = True
        Me.cborefernceFld.Location = New System.Drawing.Point(163, 58)
        Me.cborefernceFld.Name = "cborefernceFld"
        Me.cborefernceFld.Size = New System.Drawing.Size(214, 21)
        Me.cborefernceFld.TabIndex = 2
        '
        'grpRefernce
        '
        Me.grpRefernce.Controls.Add(Me.lblRefSelect)
        Me.grpRefernce.Controls.Add(Me.cborefernceFld)
        Me.grpRefernce.Location = New System.Drawing.Point(6, 157)
        Me.grpRefernce.Name = "grpRefernce"
        Me.grpRefernce.Size = New System.Drawing.Size(407, 121)
        Me.grpRefernce.TabIndex = 1
        Me.grpRefernce.TabStop = False
        Me.grpRefernce.Text = "Select Reference Field"
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.grpRefernce)
        Me.Input.Controls.Add(Me.grpInput)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(429, 300)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'cmdHelp
        '
        Me.cmdHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdHelp.Location = New System.Drawing.Point(3, 3)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(74, 30)
        Me.cmdHelp.TabIndex = 1
        Me.cmdHelp.Text = "&Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(360, 3)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(74, 30)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdOK.Location = New System.Drawing.Point(280, 3)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(74, 30)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "O&K"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdHelp, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdCancel, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdOK, 3, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 340)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(437, 36)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.tabCtrlTrend, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 88.91821!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.08179!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(443, 379)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'tabCtrlTrend
        '
        Me.tabCtrlTrend.Controls.Add(Me.Input)
        Me.tabCtrlTrend.Controls.Add(Me.SelectFields)
        Me.tabCtrlTrend.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.tabCtrlTrend.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlTrend.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlTrend.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabCtrlTrend.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabCtrlTrend.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabCtrlTrend.DisplayStyleProvider.FocusTrack = False
        Me.tabCtrlTrend.DisplayStyleProvider.HotTrack = True
        Me.tabCtrlTrend.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabCtrlTrend.DisplayStyleProvider.Opacity = 1.0!
        Me.tabCtrlTrend.DisplayStyleProvider.Overlap = 16
        Me.tabCtrlTrend.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabCtrlTrend.DisplayStyleProvider.Radius = 16
        Me.tabCtrlTrend.DisplayStyleProvider.ShowTabCloser = False
        Me.tabCtrlTrend.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabCtrlTrend.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlTrend.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabCtrlTrend.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabCtrlTrend.HotTrack = True
        Me.tabCtrlTrend.Location = New System.Drawing.Point(3, 3)
        Me.tabCtrlTrend.Name = "tabCtrlTrend"
        Me.tabCtrlTrend.SelectedIndex = 0
        Me.tabCtrlTrend.Size = New System.Drawing.Size(437, 331)
        Me.tabCtrlTrend.TabIndex = 1
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextBoxColumn1.HeaderText = "Unit Name"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 150
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_QuickTip.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_QuickTip.Location = New System.Drawing.Point(83, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(70, 30)
        Me.Btn_QuickTip.TabIndex = 4
        Me.Btn_QuickTip.Text = "Quick Tip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'FrmTrendAnalysis
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(443, 379)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmTrendAnalysis"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Trend Analysis"
        CType(Me.ForecastNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvGrpUnits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.SelectFields.ResumeLayout(False)
        Me.grpInput.ResumeLayout(False)
        Me.grpInput.PerformLayout()
        Me.grpRefernce.ResumeLayout(False)
        Me.grpRefernce.PerformLayout()
        Me.Input.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.tabCtrlTrend.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents lblGrp As System.Windows.Forms.Label
    Friend WithEvents cbogrpbyFld As System.Windows.Forms.ComboBox
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ForecastNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkForecast As System.Windows.Forms.CheckBox
    Friend WithEvents dgvGrpUnits As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTrenSelect As System.Windows.Forms.Label
    Friend WithEvents SelectFields As System.Windows.Forms.TabPage
    Friend WithEvents cboTrendFld As System.Windows.Forms.ComboBox
    Friend WithEvents grpInput As System.Windows.Forms.GroupBox
    Friend WithEvents lblRefSelect As System.Windows.Forms.Label
    Friend WithEvents cborefernceFld As System.Windows.Forms.ComboBox
    Friend WithEvents grpRefernce As System.Windows.Forms.GroupBox
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tabCtrlTrend As System.Windows.Forms.CustomTabControl
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
