<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_DeleteHiddenRowCols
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_DeleteHiddenRowCols))
        Me.TLP_Main = New System.Windows.Forms.TableLayoutPanel()
        Me.tabAnalysisTotal = New System.Windows.Forms.CustomTabControl()
        Me.Total = New System.Windows.Forms.TabPage()
        Me.Rb_SelectedRange = New System.Windows.Forms.RadioButton()
        Me.Rb_EntireSheet = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Chk_HiddenColumns = New System.Windows.Forms.CheckBox()
        Me.Chk_HiddenRows = New System.Windows.Forms.CheckBox()
        Me.Lbl_DeleteOptions = New System.Windows.Forms.Label()
        Me.TLP_LastRow = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.TLP_Main.SuspendLayout()
        Me.tabAnalysisTotal.SuspendLayout()
        Me.Total.SuspendLayout()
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
        Me.TLP_Main.Size = New System.Drawing.Size(370, 245)
        Me.TLP_Main.TabIndex = 0
        '
        'tabAnalysisTotal
        '
        Me.tabAnalysisTotal.Controls.Add(Me.Total)
        Me.tabAnalysisTotal.DisplayStyle = CType(5, System.Windows.Forms.TabStyle)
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
        Me.tabAnalysisTotal.Size = New System.Drawing.Size(364, 195)
        Me.tabAnalysisTotal.TabIndex = 5
        '
        'Total
        '
        Me.Total.AccessibleName = "tabCtrlTotalOn"
        Me.Total.BackColor = System.Drawing.SystemColors.Control
        Me.Total.Controls.Add(Me.Rb_SelectedRange)
        Me.Total.Controls.Add(Me.Rb_EntireSheet)
        Me.Total.Controls.Add(Me.Label1)
        Me.Total.Controls.Add(Me.Chk_HiddenColumns)
        Me.Total.Controls.Add(Me.Chk_HiddenRows)
        Me.Total.Controls.Add(Me.Lbl_DeleteOptions)
        Me.Total.Location = New System.Drawing.Point(4, 27)
        Me.Total.Name = "Total"
        Me.Total.Padding = New System.Windows.Forms.Padding(3)
        Me.Total.Size = New System.Drawing.Size(356, 164)
        Me.Total.TabIndex = 0
        Me.Total.Text = "Input"
        '
        'Rb_SelectedRange
        '
        Me.Rb_SelectedRange.AutoSize = True
        Me.Rb_SelectedRange.Location = New System.Drawing.Point(181, 109)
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
        Me.Rb_EntireSheet.Location = New System.Drawing.Point(46, 109)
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
        Me.Label1.Location = New System.Drawing.Point(20, 83)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Select Range Options :"
        '
        'Chk_HiddenColumns
        '
        Me.Chk_HiddenColumns.AutoSize = True
        Me.Chk_HiddenColumns.Checked = True
        Me.Chk_HiddenColumns.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_HiddenColumns.Location = New System.Drawing.Point(181, 44)
        Me.Chk_HiddenColumns.Name = "Chk_HiddenColumns"
        Me.Chk_HiddenColumns.Size = New System.Drawing.Size(103, 17)
        Me.Chk_HiddenColumns.TabIndex = 2
        Me.Chk_HiddenColumns.Text = "Hidden Columns"
        Me.Chk_HiddenColumns.UseVisualStyleBackColor = True
        '
        'Chk_HiddenRows
        '
        Me.Chk_HiddenRows.AutoSize = True
        Me.Chk_HiddenRows.Checked = True
        Me.Chk_HiddenRows.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_HiddenRows.Location = New System.Drawing.Point(46, 44)
        Me.Chk_HiddenRows.Name = "Chk_HiddenRows"
        Me.Chk_HiddenRows.Size = New System.Drawing.Size(90, 17)
        Me.Chk_HiddenRows.TabIndex = 1
        Me.Chk_HiddenRows.Text = "Hidden Rows"
        Me.Chk_HiddenRows.UseVisualStyleBackColor = True
        '
        'Lbl_DeleteOptions
        '
        Me.Lbl_DeleteOptions.AutoSize = True
        Me.Lbl_DeleteOptions.Location = New System.Drawing.Point(20, 16)
        Me.Lbl_DeleteOptions.Name = "Lbl_DeleteOptions"
        Me.Lbl_DeleteOptions.Size = New System.Drawing.Size(116, 13)
        Me.Lbl_DeleteOptions.TabIndex = 0
        Me.Lbl_DeleteOptions.Text = "Select Delete Options :"
        '
        'TLP_LastRow
        '
        Me.TLP_LastRow.ColumnCount = 4
        Me.TLP_LastRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TLP_LastRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP_LastRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TLP_LastRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TLP_LastRow.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.TLP_LastRow.Controls.Add(Me.Btn_OK, 2, 0)
        Me.TLP_LastRow.Controls.Add(Me.Btn_Cancel, 3, 0)
        Me.TLP_LastRow.Controls.Add(Me.Btn_Help, 0, 0)
        Me.TLP_LastRow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLP_LastRow.Location = New System.Drawing.Point(3, 204)
        Me.TLP_LastRow.Name = "TLP_LastRow"
        Me.TLP_LastRow.RowCount = 1
        Me.TLP_LastRow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP_LastRow.Size = New System.Drawing.Size(364, 38)
        Me.TLP_LastRow.TabIndex = 6
        '
        'Btn_OK
        '
        Me.Btn_OK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_OK.Location = New System.Drawing.Point(207, 3)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(74, 32)
        Me.Btn_OK.TabIndex = 0
        Me.Btn_OK.Text = "&OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Cancel.Location = New System.Drawing.Point(287, 3)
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
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(83, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(74, 32)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_DeleteHiddenRowCols
        '
        Me.AcceptButton = Me.Btn_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Btn_Cancel
        Me.ClientSize = New System.Drawing.Size(370, 245)
        Me.Controls.Add(Me.TLP_Main)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_DeleteHiddenRowCols"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Delete Hidden Rows / Columns"
        Me.TLP_Main.ResumeLayout(False)
        Me.tabAnalysisTotal.ResumeLayout(False)
        Me.Total.ResumeLayout(False)
        Me.Total.PerformLayout()
        Me.TLP_LastRow.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TLP_Main As TableLayoutPanel
    Friend WithEvents tabAnalysisTotal As CustomTabControl
    Friend WithEvents Total As TabPage
    Friend WithEvents Lbl_DeleteOptions As Label
    Friend WithEvents Chk_HiddenRows As CheckBox
    Friend WithEvents Chk_HiddenColumns As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Rb_EntireSheet As RadioButton
    Friend WithEvents Rb_SelectedRange As RadioButton
    Friend WithEvents TLP_LastRow As TableLayoutPanel
    Friend WithEvents Btn_OK As Button
    Friend WithEvents Btn_Cancel As Button
    Friend WithEvents Btn_Help As Button
    Friend WithEvents Btn_QuickTip As Button
End Class
