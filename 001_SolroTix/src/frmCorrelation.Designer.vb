<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCorrelation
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
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCorrelation))
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.lblGrp = New System.Windows.Forms.Label()
        Me.cbogrpbyFld = New System.Windows.Forms.ComboBox()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dgvGrpUnits = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.SelectFields = New System.Windows.Forms.TabPage()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grpInput = New System.Windows.Forms.GroupBox()
        Me.lstselFlds = New System.Windows.Forms.ComboBox()
        Me.lstAvlFlds = New System.Windows.Forms.ComboBox()
        Me.labelSelectedFields = New System.Windows.Forms.Label()
        Me.labelAvailableFields = New System.Windows.Forms.Label()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.tabCtrlCorrelation = New System.Windows.Forms.CustomTabControl()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        CType(Me.dgvGrpUnits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SelectFields.SuspendLayout()
        Me.grpInput.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.tabCtrlCorrelation.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle5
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
        Me.DataGridViewCheckBoxColumn1.Width = 168
        '
        'lblGrp
        '
        Me.lblGrp.AutoSize = True
        Me.lblGrp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGrp.Location = New System.Drawing.Point(12, 26)
        Me.lblGrp.Name = "lblGrp"
        Me.lblGrp.Size = New System.Drawing.Size(98, 13)
        Me.lblGrp.TabIndex = 1
        Me.lblGrp.Text = "Group By Unit Field"
        '
        'cbogrpbyFld
        '
        Me.cbogrpbyFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbogrpbyFld.FormattingEnabled = True
        Me.cbogrpbyFld.Location = New System.Drawing.Point(145, 23)
        Me.cbogrpbyFld.Name = "cbogrpbyFld"
        Me.cbogrpbyFld.Size = New System.Drawing.Size(214, 21)
        Me.cbogrpbyFld.TabIndex = 0
        '
        'Column2
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column2.HeaderText = "Number of Records"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 130
        '
        'Column3
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle7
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
        'dgvGrpUnits
        '
        Me.dgvGrpUnits.AllowUserToAddRows = False
        Me.dgvGrpUnits.AllowUserToDeleteRows = False
        Me.dgvGrpUnits.BackgroundColor = System.Drawing.Color.White
        Me.dgvGrpUnits.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvGrpUnits.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.dgvGrpUnits.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvGrpUnits.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column3, Me.Column2})
        Me.dgvGrpUnits.Location = New System.Drawing.Point(15, 64)
        Me.dgvGrpUnits.Name = "dgvGrpUnits"
        Me.dgvGrpUnits.ReadOnly = True
        Me.dgvGrpUnits.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvGrpUnits.RowHeadersVisible = False
        Me.dgvGrpUnits.Size = New System.Drawing.Size(375, 214)
        Me.dgvGrpUnits.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dgvGrpUnits)
        Me.GroupBox1.Controls.Add(Me.lblGrp)
        Me.GroupBox1.Controls.Add(Me.cbogrpbyFld)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(407, 293)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'SelectFields
        '
        Me.SelectFields.AccessibleName = "tabCtrlSelectFields"
        Me.SelectFields.BackColor = System.Drawing.SystemColors.Control
        Me.SelectFields.Controls.Add(Me.GroupBox1)
        Me.SelectFields.Location = New System.Drawing.Point(4, 27)
        Me.SelectFields.Name = "SelectFields"
        Me.SelectFields.Padding = New System.Windows.Forms.Padding(3)
        Me.SelectFields.Size = New System.Drawing.Size(419, 300)
        Me.SelectFields.TabIndex = 1
        Me.SelectFields.Text = "Group By"
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn1.HeaderText = "Number of Records"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 150
        '
        'grpInput
        '
        Me.grpInput.Controls.Add(Me.lstselFlds)
        Me.grpInput.Controls.Add(Me.lstAvlFlds)
        Me.grpInput.Controls.Add(Me.labelSelectedFields)
        Me.grpInput.Controls.Add(Me.labelAvailableFields)
        Me.grpInput.Location = New System.Drawing.Point(6, 6)
        Me.grpInput.Name = "grpInput"
        Me.grpInput.Size = New System.Drawing.Size(407, 280)
        Me.grpInput.TabIndex = 0
        Me.grpInput.TabStop = False
        Me.grpInput.Text = "Fields To Correlate"
        '
        'lstselFlds
        '
        Me.lstselFlds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstselFlds.FormattingEnabled = True
        Me.lstselFlds.Location = New System.Drawing.Point(42, 173)
        Me.lstselFlds.Name = "lstselFlds"
        Me.lstselFlds.Size = New System.Drawing.Size(247, 21)
        Me.lstselFlds.TabIndex = 37
        '
        'lstAvlFlds
        '
        Me.lstAvlFlds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstAvlFlds.FormattingEnabled = True
        Me.lstAvlFlds.Location = New System.Drawing.Point(39, 80)
        Me.lstAvlFlds.Name = "lstAvlFlds"
        Me.lstAvlFlds.Size = New System.Drawing.Size(250, 21)
        Me.lstAvlFlds.TabIndex = 36
        '
        'labelSelectedFields
        '
        Me.labelSelectedFields.AutoSize = True
        Me.labelSelectedFields.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labelSelectedFields.Location = New System.Drawing.Point(42, 149)
        Me.labelSelectedFields.Name = "labelSelectedFields"
        Me.labelSelectedFields.Size = New System.Drawing.Size(94, 13)
        Me.labelSelectedFields.TabIndex = 35
        Me.labelSelectedFields.Text = "Correlation Field 2:"
        '
        'labelAvailableFields
        '
        Me.labelAvailableFields.AutoSize = True
        Me.labelAvailableFields.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.labelAvailableFields.Location = New System.Drawing.Point(39, 56)
        Me.labelAvailableFields.Name = "labelAvailableFields"
        Me.labelAvailableFields.Size = New System.Drawing.Size(94, 13)
        Me.labelAvailableFields.TabIndex = 34
        Me.labelAvailableFields.Text = "Correlation Field 1:"
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.grpInput)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(419, 300)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'tabCtrlCorrelation
        '
        Me.tabCtrlCorrelation.Controls.Add(Me.Input)
        Me.tabCtrlCorrelation.Controls.Add(Me.SelectFields)
        Me.tabCtrlCorrelation.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.tabCtrlCorrelation.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlCorrelation.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlCorrelation.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabCtrlCorrelation.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabCtrlCorrelation.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabCtrlCorrelation.DisplayStyleProvider.FocusTrack = False
        Me.tabCtrlCorrelation.DisplayStyleProvider.HotTrack = True
        Me.tabCtrlCorrelation.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabCtrlCorrelation.DisplayStyleProvider.Opacity = 1.0!
        Me.tabCtrlCorrelation.DisplayStyleProvider.Overlap = 16
        Me.tabCtrlCorrelation.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabCtrlCorrelation.DisplayStyleProvider.Radius = 16
        Me.tabCtrlCorrelation.DisplayStyleProvider.ShowTabCloser = False
        Me.tabCtrlCorrelation.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabCtrlCorrelation.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlCorrelation.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabCtrlCorrelation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabCtrlCorrelation.HotTrack = True
        Me.tabCtrlCorrelation.Location = New System.Drawing.Point(3, 3)
        Me.tabCtrlCorrelation.Name = "tabCtrlCorrelation"
        Me.tabCtrlCorrelation.SelectedIndex = 0
        Me.tabCtrlCorrelation.Size = New System.Drawing.Size(427, 331)
        Me.tabCtrlCorrelation.TabIndex = 1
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
        Me.cmdCancel.Location = New System.Drawing.Point(350, 3)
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
        Me.cmdOK.Location = New System.Drawing.Point(270, 3)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(74, 30)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "O&K"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdHelp, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdCancel, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdOK, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 340)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(427, 36)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.tabCtrlCorrelation, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 88.91821!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.08179!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(433, 379)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(83, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 30)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'frmCorrelation
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(433, 379)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCorrelation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Correlation"
        CType(Me.dgvGrpUnits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.SelectFields.ResumeLayout(False)
        Me.grpInput.ResumeLayout(False)
        Me.grpInput.PerformLayout()
        Me.Input.ResumeLayout(False)
        Me.tabCtrlCorrelation.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents lblGrp As System.Windows.Forms.Label
    Friend WithEvents cbogrpbyFld As System.Windows.Forms.ComboBox
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dgvGrpUnits As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents SelectFields As System.Windows.Forms.TabPage
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grpInput As System.Windows.Forms.GroupBox
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents tabCtrlCorrelation As System.Windows.Forms.CustomTabControl
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lstselFlds As System.Windows.Forms.ComboBox
    Friend WithEvents lstAvlFlds As System.Windows.Forms.ComboBox
    Friend WithEvents labelSelectedFields As System.Windows.Forms.Label
    Friend WithEvents labelAvailableFields As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
