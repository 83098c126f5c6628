<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_FindRemoveExternalLinks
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_FindRemoveExternalLinks))
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.DGV_ErrorCells = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Btn_Extract = New System.Windows.Forms.Button()
        Me.TLP_LastRow = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Btn_RemoveExternalLinks = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Total = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.TS_TotRecords = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tabAnalysisTotal = New System.Windows.Forms.CustomTabControl()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TLP_Main = New System.Windows.Forms.TableLayoutPanel()
        CType(Me.DGV_ErrorCells, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TLP_LastRow.SuspendLayout()
        Me.Total.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.tabAnalysisTotal.SuspendLayout()
        Me.TLP_Main.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 330
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Cancel.Location = New System.Drawing.Point(777, 3)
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
        'DGV_ErrorCells
        '
        Me.DGV_ErrorCells.AllowUserToAddRows = False
        Me.DGV_ErrorCells.AllowUserToDeleteRows = False
        Me.DGV_ErrorCells.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.DGV_ErrorCells.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_ErrorCells.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column3, Me.Column4, Me.Column2})
        Me.DGV_ErrorCells.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV_ErrorCells.Location = New System.Drawing.Point(3, 30)
        Me.DGV_ErrorCells.Name = "DGV_ErrorCells"
        Me.DGV_ErrorCells.ReadOnly = True
        Me.DGV_ErrorCells.RowHeadersVisible = False
        Me.DGV_ErrorCells.Size = New System.Drawing.Size(834, 296)
        Me.DGV_ErrorCells.TabIndex = 9
        '
        'Column1
        '
        Me.Column1.HeaderText = "Address"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 60
        '
        'Column3
        '
        Me.Column3.HeaderText = "Name"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 180
        '
        'Column4
        '
        Me.Column4.HeaderText = "External Link"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Width = 300
        '
        'Column2
        '
        Me.Column2.HeaderText = "Internal Link"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 280
        '
        'Btn_Extract
        '
        Me.Btn_Extract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Extract.Location = New System.Drawing.Point(697, 3)
        Me.Btn_Extract.Name = "Btn_Extract"
        Me.Btn_Extract.Size = New System.Drawing.Size(74, 32)
        Me.Btn_Extract.TabIndex = 0
        Me.Btn_Extract.Text = "&Excel View"
        Me.Btn_Extract.UseVisualStyleBackColor = True
        '
        'TLP_LastRow
        '
        Me.TLP_LastRow.ColumnCount = 5
        Me.TLP_LastRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TLP_LastRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.TLP_LastRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP_LastRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TLP_LastRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TLP_LastRow.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.TLP_LastRow.Controls.Add(Me.Btn_Extract, 3, 0)
        Me.TLP_LastRow.Controls.Add(Me.Btn_Cancel, 4, 0)
        Me.TLP_LastRow.Controls.Add(Me.Btn_Help, 0, 0)
        Me.TLP_LastRow.Controls.Add(Me.Btn_RemoveExternalLinks, 2, 0)
        Me.TLP_LastRow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLP_LastRow.Location = New System.Drawing.Point(3, 406)
        Me.TLP_LastRow.Name = "TLP_LastRow"
        Me.TLP_LastRow.RowCount = 1
        Me.TLP_LastRow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP_LastRow.Size = New System.Drawing.Size(854, 38)
        Me.TLP_LastRow.TabIndex = 6
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_QuickTip.Location = New System.Drawing.Point(83, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(63, 32)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Btn_RemoveExternalLinks
        '
        Me.Btn_RemoveExternalLinks.Dock = System.Windows.Forms.DockStyle.Right
        Me.Btn_RemoveExternalLinks.Location = New System.Drawing.Point(495, 3)
        Me.Btn_RemoveExternalLinks.Name = "Btn_RemoveExternalLinks"
        Me.Btn_RemoveExternalLinks.Size = New System.Drawing.Size(196, 32)
        Me.Btn_RemoveExternalLinks.TabIndex = 3
        Me.Btn_RemoveExternalLinks.Text = "Remove All Hyperlinks"
        Me.Btn_RemoveExternalLinks.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Hyperlink Details :"
        '
        'Total
        '
        Me.Total.AccessibleName = "tabCtrlTotalOn"
        Me.Total.BackColor = System.Drawing.SystemColors.Control
        Me.Total.Controls.Add(Me.TableLayoutPanel1)
        Me.Total.Location = New System.Drawing.Point(4, 27)
        Me.Total.Name = "Total"
        Me.Total.Padding = New System.Windows.Forms.Padding(3)
        Me.Total.Size = New System.Drawing.Size(846, 366)
        Me.Total.TabIndex = 0
        Me.Total.Text = "Input"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.DGV_ErrorCells, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.StatusStrip1, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(840, 360)
        Me.TableLayoutPanel1.TabIndex = 10
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TS_TotRecords})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 338)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(840, 22)
        Me.StatusStrip1.TabIndex = 10
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'TS_TotRecords
        '
        Me.TS_TotRecords.Name = "TS_TotRecords"
        Me.TS_TotRecords.Size = New System.Drawing.Size(58, 17)
        Me.TS_TotRecords.Text = "0 Records"
        '
        'tabAnalysisTotal
        '
        Me.tabAnalysisTotal.Controls.Add(Me.Total)
        Me.tabAnalysisTotal.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.tabAnalysisTotal.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabAnalysisTotal.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabAnalysisTotal.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabAnalysisTotal.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabAnalysisTotal.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabAnalysisTotal.DisplayStyleProvider.FocusTrack = False
        Me.tabAnalysisTotal.DisplayStyleProvider.HotTrack = True
        Me.tabAnalysisTotal.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabAnalysisTotal.DisplayStyleProvider.Opacity = 1!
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
        Me.tabAnalysisTotal.Size = New System.Drawing.Size(854, 397)
        Me.tabAnalysisTotal.TabIndex = 5
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Address"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 150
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
        Me.TLP_Main.Size = New System.Drawing.Size(860, 447)
        Me.TLP_Main.TabIndex = 2
        '
        'Frm_FindRemoveExternalLinks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(860, 447)
        Me.Controls.Add(Me.TLP_Main)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_FindRemoveExternalLinks"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Extract Hyperlink(s)"
        CType(Me.DGV_ErrorCells, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TLP_LastRow.ResumeLayout(False)
        Me.Total.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.tabAnalysisTotal.ResumeLayout(False)
        Me.TLP_Main.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents DGV_ErrorCells As System.Windows.Forms.DataGridView
    Friend WithEvents Btn_Extract As System.Windows.Forms.Button
    Friend WithEvents TLP_LastRow As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Total As System.Windows.Forms.TabPage
    Friend WithEvents tabAnalysisTotal As System.Windows.Forms.CustomTabControl
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TLP_Main As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents TS_TotRecords As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Btn_RemoveExternalLinks As System.Windows.Forms.Button
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
