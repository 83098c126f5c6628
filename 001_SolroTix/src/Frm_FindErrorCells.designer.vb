<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_FindErrorCells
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_FindErrorCells))
        Me.TLP_Main = New System.Windows.Forms.TableLayoutPanel()
        Me.tabAnalysisTotal = New System.Windows.Forms.CustomTabControl()
        Me.Total = New System.Windows.Forms.TabPage()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DGV_ErrorCells = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Btn_Find = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Rb_SelectedRange = New System.Windows.Forms.RadioButton()
        Me.Rb_EntireSheet = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TLP_LastRow = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_Extract = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.TLP_Main.SuspendLayout()
        Me.tabAnalysisTotal.SuspendLayout()
        Me.Total.SuspendLayout()
        CType(Me.DGV_ErrorCells, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TLP_LastRow.SuspendLayout()
        Me.SuspendLayout()
        '
        'TLP_Main
        '
        Me.TLP_Main.ColumnCount = 1
        Me.TLP_Main.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP_Main.Controls.Add(Me.tabAnalysisTotal, 0, 0)
        Me.TLP_Main.Controls.Add(Me.TLP_LastRow, 0, 1)
        Me.TLP_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLP_Main.Location = New System.Drawing.Point(0, 0)
        Me.TLP_Main.Name = "TLP_Main"
        Me.TLP_Main.RowCount = 2
        Me.TLP_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TLP_Main.Size = New System.Drawing.Size(570, 434)
        Me.TLP_Main.TabIndex = 1
        '
        'tabAnalysisTotal
        '
        Me.tabAnalysisTotal.Controls.Add(Me.Total)
        Me.tabAnalysisTotal.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        '
        '
        '
        Me.tabAnalysisTotal.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabAnalysisTotal.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabAnalysisTotal.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabAnalysisTotal.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabAnalysisTotal.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabAnalysisTotal.DisplayStyleProvider.FocusTrack = False
        Me.tabAnalysisTotal.DisplayStyleProvider.HotTrack = True
        Me.tabAnalysisTotal.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabAnalysisTotal.DisplayStyleProvider.Opacity = 1.0!
        Me.tabAnalysisTotal.DisplayStyleProvider.Overlap = 16
        Me.tabAnalysisTotal.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabAnalysisTotal.DisplayStyleProvider.Radius = 20
        Me.tabAnalysisTotal.DisplayStyleProvider.ShowTabCloser = False
        Me.tabAnalysisTotal.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabAnalysisTotal.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabAnalysisTotal.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabAnalysisTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabAnalysisTotal.HotTrack = True
        Me.tabAnalysisTotal.Location = New System.Drawing.Point(3, 3)
        Me.tabAnalysisTotal.Name = "tabAnalysisTotal"
        Me.tabAnalysisTotal.SelectedIndex = 0
        Me.tabAnalysisTotal.Size = New System.Drawing.Size(564, 384)
        Me.tabAnalysisTotal.TabIndex = 5
        '
        'Total
        '
        Me.Total.AccessibleName = "tabCtrlTotalOn"
        Me.Total.BackColor = System.Drawing.SystemColors.Control
        Me.Total.Controls.Add(Me.Label4)
        Me.Total.Controls.Add(Me.Label3)
        Me.Total.Controls.Add(Me.DGV_ErrorCells)
        Me.Total.Controls.Add(Me.Btn_Find)
        Me.Total.Controls.Add(Me.Label2)
        Me.Total.Controls.Add(Me.Rb_SelectedRange)
        Me.Total.Controls.Add(Me.Rb_EntireSheet)
        Me.Total.Controls.Add(Me.Label1)
        Me.Total.Location = New System.Drawing.Point(4, 27)
        Me.Total.Name = "Total"
        Me.Total.Padding = New System.Windows.Forms.Padding(3)
        Me.Total.Size = New System.Drawing.Size(556, 353)
        Me.Total.TabIndex = 0
        Me.Total.Text = "Input"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(400, 47)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 43
        Me.Label4.Text = "STEP 2:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(26, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "STEP 1:"
        '
        'DGV_ErrorCells
        '
        Me.DGV_ErrorCells.AllowUserToAddRows = False
        Me.DGV_ErrorCells.AllowUserToDeleteRows = False
        Me.DGV_ErrorCells.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.DGV_ErrorCells.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_ErrorCells.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2})
        Me.DGV_ErrorCells.Location = New System.Drawing.Point(15, 88)
        Me.DGV_ErrorCells.Name = "DGV_ErrorCells"
        Me.DGV_ErrorCells.ReadOnly = True
        Me.DGV_ErrorCells.Size = New System.Drawing.Size(525, 250)
        Me.DGV_ErrorCells.TabIndex = 9
        '
        'Column1
        '
        Me.Column1.HeaderText = "Address"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 150
        '
        'Column2
        '
        Me.Column2.HeaderText = "Value"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 330
        '
        'Btn_Find
        '
        Me.Btn_Find.Location = New System.Drawing.Point(465, 47)
        Me.Btn_Find.Name = "Btn_Find"
        Me.Btn_Find.Size = New System.Drawing.Size(75, 34)
        Me.Btn_Find.TabIndex = 8
        Me.Btn_Find.Text = "Find"
        Me.Btn_Find.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Error Cells Details :"
        '
        'Rb_SelectedRange
        '
        Me.Rb_SelectedRange.AutoSize = True
        Me.Rb_SelectedRange.Location = New System.Drawing.Point(377, 16)
        Me.Rb_SelectedRange.Name = "Rb_SelectedRange"
        Me.Rb_SelectedRange.Size = New System.Drawing.Size(148, 17)
        Me.Rb_SelectedRange.TabIndex = 5
        Me.Rb_SelectedRange.Text = "Selected Range (in Excel)"
        Me.Rb_SelectedRange.UseVisualStyleBackColor = True
        '
        'Rb_EntireSheet
        '
        Me.Rb_EntireSheet.AutoSize = True
        Me.Rb_EntireSheet.Checked = True
        Me.Rb_EntireSheet.Location = New System.Drawing.Point(222, 16)
        Me.Rb_EntireSheet.Name = "Rb_EntireSheet"
        Me.Rb_EntireSheet.Size = New System.Drawing.Size(107, 17)
        Me.Rb_EntireSheet.TabIndex = 4
        Me.Rb_EntireSheet.TabStop = True
        Me.Rb_EntireSheet.Text = "Entire Worksheet"
        Me.Rb_EntireSheet.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(87, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Select Range Options :"
        '
        'TLP_LastRow
        '
        Me.TLP_LastRow.ColumnCount = 5
        Me.TLP_LastRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TLP_LastRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TLP_LastRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP_LastRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TLP_LastRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TLP_LastRow.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.TLP_LastRow.Controls.Add(Me.Btn_Extract, 3, 0)
        Me.TLP_LastRow.Controls.Add(Me.Btn_Cancel, 4, 0)
        Me.TLP_LastRow.Controls.Add(Me.Btn_Help, 0, 0)
        Me.TLP_LastRow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLP_LastRow.Location = New System.Drawing.Point(3, 393)
        Me.TLP_LastRow.Name = "TLP_LastRow"
        Me.TLP_LastRow.RowCount = 1
        Me.TLP_LastRow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP_LastRow.Size = New System.Drawing.Size(564, 38)
        Me.TLP_LastRow.TabIndex = 6
        '
        'Btn_Extract
        '
        Me.Btn_Extract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Extract.Location = New System.Drawing.Point(407, 3)
        Me.Btn_Extract.Name = "Btn_Extract"
        Me.Btn_Extract.Size = New System.Drawing.Size(74, 32)
        Me.Btn_Extract.TabIndex = 0
        Me.Btn_Extract.Text = "&Excel View"
        Me.Btn_Extract.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Cancel.Location = New System.Drawing.Point(487, 3)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(74, 32)
        Me.Btn_Cancel.TabIndex = 1
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(74, 32)
        Me.Btn_Help.TabIndex = 2
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Address"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 150
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 330
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_QuickTip.Location = New System.Drawing.Point(83, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(79, 32)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_FindErrorCells
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(570, 434)
        Me.Controls.Add(Me.TLP_Main)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_FindErrorCells"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Find Error Cells"
        Me.TLP_Main.ResumeLayout(False)
        Me.tabAnalysisTotal.ResumeLayout(False)
        Me.Total.ResumeLayout(False)
        Me.Total.PerformLayout()
        CType(Me.DGV_ErrorCells, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TLP_LastRow.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TLP_Main As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tabAnalysisTotal As System.Windows.Forms.CustomTabControl
    Friend WithEvents Total As System.Windows.Forms.TabPage
    Friend WithEvents Rb_SelectedRange As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_EntireSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TLP_LastRow As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Btn_Extract As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Btn_Find As System.Windows.Forms.Button
    Friend WithEvents DGV_ErrorCells As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
