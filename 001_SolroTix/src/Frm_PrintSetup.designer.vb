<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_PrintSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_PrintSetup))
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.PrintSetup = New System.Windows.Forms.TabPage()
        Me.ChkSelectAll = New System.Windows.Forms.CheckBox()
        Me.lblAvailableFields = New System.Windows.Forms.Label()
        Me.Grp_SetPrintArea = New System.Windows.Forms.GroupBox()
        Me.Rb_SelectedRange = New System.Windows.Forms.RadioButton()
        Me.Rb_EntireSheet = New System.Windows.Forms.RadioButton()
        Me.lstAvlFlds = New System.Windows.Forms.CheckedListBox()
        Me.tab_PrintSetup = New System.Windows.Forms.CustomTabControl()
        Me.PrintArea = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Txt_Row = New System.Windows.Forms.TextBox()
        Me.Txt_Column = New System.Windows.Forms.TextBox()
        Me.Lb_RowCount = New System.Windows.Forms.Label()
        Me.Lb_ColumnCount = New System.Windows.Forms.Label()
        Me.Lb_Option = New System.Windows.Forms.Label()
        Me.Cmb_Options = New System.Windows.Forms.ComboBox()
        Me.TLP_LastRow = New System.Windows.Forms.TableLayoutPanel()
        Me.TLP_Main = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.PrintSetup.SuspendLayout()
        Me.Grp_SetPrintArea.SuspendLayout()
        Me.tab_PrintSetup.SuspendLayout()
        Me.PrintArea.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TLP_LastRow.SuspendLayout()
        Me.TLP_Main.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 330
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Address"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 150
        '
        'Btn_OK
        '
        Me.Btn_OK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_OK.Location = New System.Drawing.Point(287, 3)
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
        Me.Btn_Cancel.Location = New System.Drawing.Point(367, 3)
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
        'PrintSetup
        '
        Me.PrintSetup.AccessibleName = "tabCtrlTotalOn"
        Me.PrintSetup.BackColor = System.Drawing.SystemColors.Control
        Me.PrintSetup.Controls.Add(Me.ChkSelectAll)
        Me.PrintSetup.Controls.Add(Me.lblAvailableFields)
        Me.PrintSetup.Controls.Add(Me.Grp_SetPrintArea)
        Me.PrintSetup.Controls.Add(Me.lstAvlFlds)
        Me.PrintSetup.Location = New System.Drawing.Point(4, 27)
        Me.PrintSetup.Name = "PrintSetup"
        Me.PrintSetup.Padding = New System.Windows.Forms.Padding(3)
        Me.PrintSetup.Size = New System.Drawing.Size(436, 299)
        Me.PrintSetup.TabIndex = 0
        Me.PrintSetup.Text = "Input"
        '
        'ChkSelectAll
        '
        Me.ChkSelectAll.AutoSize = True
        Me.ChkSelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ChkSelectAll.Location = New System.Drawing.Point(23, 270)
        Me.ChkSelectAll.Name = "ChkSelectAll"
        Me.ChkSelectAll.Size = New System.Drawing.Size(70, 17)
        Me.ChkSelectAll.TabIndex = 54
        Me.ChkSelectAll.Text = "Select &All"
        Me.ChkSelectAll.UseVisualStyleBackColor = True
        '
        'lblAvailableFields
        '
        Me.lblAvailableFields.AutoSize = True
        Me.lblAvailableFields.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAvailableFields.Location = New System.Drawing.Point(20, 18)
        Me.lblAvailableFields.Name = "lblAvailableFields"
        Me.lblAvailableFields.Size = New System.Drawing.Size(73, 13)
        Me.lblAvailableFields.TabIndex = 52
        Me.lblAvailableFields.Text = "&Select Sheets"
        '
        'Grp_SetPrintArea
        '
        Me.Grp_SetPrintArea.Controls.Add(Me.Rb_SelectedRange)
        Me.Grp_SetPrintArea.Controls.Add(Me.Rb_EntireSheet)
        Me.Grp_SetPrintArea.Location = New System.Drawing.Point(262, 44)
        Me.Grp_SetPrintArea.Name = "Grp_SetPrintArea"
        Me.Grp_SetPrintArea.Size = New System.Drawing.Size(160, 214)
        Me.Grp_SetPrintArea.TabIndex = 55
        Me.Grp_SetPrintArea.TabStop = False
        Me.Grp_SetPrintArea.Text = "Set Print Area"
        '
        'Rb_SelectedRange
        '
        Me.Rb_SelectedRange.AutoSize = True
        Me.Rb_SelectedRange.Location = New System.Drawing.Point(21, 84)
        Me.Rb_SelectedRange.Name = "Rb_SelectedRange"
        Me.Rb_SelectedRange.Size = New System.Drawing.Size(102, 17)
        Me.Rb_SelectedRange.TabIndex = 1
        Me.Rb_SelectedRange.Text = "Selected Range"
        Me.Rb_SelectedRange.UseVisualStyleBackColor = True
        '
        'Rb_EntireSheet
        '
        Me.Rb_EntireSheet.AutoSize = True
        Me.Rb_EntireSheet.Checked = True
        Me.Rb_EntireSheet.Location = New System.Drawing.Point(21, 35)
        Me.Rb_EntireSheet.Name = "Rb_EntireSheet"
        Me.Rb_EntireSheet.Size = New System.Drawing.Size(83, 17)
        Me.Rb_EntireSheet.TabIndex = 0
        Me.Rb_EntireSheet.TabStop = True
        Me.Rb_EntireSheet.Text = "Entire Sheet"
        Me.Rb_EntireSheet.UseVisualStyleBackColor = True
        '
        'lstAvlFlds
        '
        Me.lstAvlFlds.CheckOnClick = True
        Me.lstAvlFlds.FormattingEnabled = True
        Me.lstAvlFlds.Location = New System.Drawing.Point(23, 44)
        Me.lstAvlFlds.Name = "lstAvlFlds"
        Me.lstAvlFlds.Size = New System.Drawing.Size(399, 214)
        Me.lstAvlFlds.TabIndex = 53
        '
        'tab_PrintSetup
        '
        Me.tab_PrintSetup.Controls.Add(Me.PrintSetup)
        Me.tab_PrintSetup.Controls.Add(Me.PrintArea)
        Me.tab_PrintSetup.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.tab_PrintSetup.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tab_PrintSetup.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tab_PrintSetup.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tab_PrintSetup.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tab_PrintSetup.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tab_PrintSetup.DisplayStyleProvider.FocusTrack = False
        Me.tab_PrintSetup.DisplayStyleProvider.HotTrack = True
        Me.tab_PrintSetup.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tab_PrintSetup.DisplayStyleProvider.Opacity = 1.0!
        Me.tab_PrintSetup.DisplayStyleProvider.Overlap = 16
        Me.tab_PrintSetup.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tab_PrintSetup.DisplayStyleProvider.Radius = 20
        Me.tab_PrintSetup.DisplayStyleProvider.ShowTabCloser = False
        Me.tab_PrintSetup.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tab_PrintSetup.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tab_PrintSetup.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tab_PrintSetup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tab_PrintSetup.HotTrack = True
        Me.tab_PrintSetup.Location = New System.Drawing.Point(3, 3)
        Me.tab_PrintSetup.Name = "tab_PrintSetup"
        Me.tab_PrintSetup.SelectedIndex = 0
        Me.tab_PrintSetup.Size = New System.Drawing.Size(444, 330)
        Me.tab_PrintSetup.TabIndex = 5
        '
        'PrintArea
        '
        Me.PrintArea.Controls.Add(Me.GroupBox1)
        Me.PrintArea.Location = New System.Drawing.Point(4, 27)
        Me.PrintArea.Name = "PrintArea"
        Me.PrintArea.Size = New System.Drawing.Size(436, 299)
        Me.PrintArea.TabIndex = 1
        Me.PrintArea.Text = "Print Area"
        Me.PrintArea.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Txt_Row)
        Me.GroupBox1.Controls.Add(Me.Txt_Column)
        Me.GroupBox1.Controls.Add(Me.Lb_RowCount)
        Me.GroupBox1.Controls.Add(Me.Lb_ColumnCount)
        Me.GroupBox1.Controls.Add(Me.Lb_Option)
        Me.GroupBox1.Controls.Add(Me.Cmb_Options)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(410, 277)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'Txt_Row
        '
        Me.Txt_Row.Location = New System.Drawing.Point(132, 55)
        Me.Txt_Row.Name = "Txt_Row"
        Me.Txt_Row.Size = New System.Drawing.Size(181, 20)
        Me.Txt_Row.TabIndex = 4
        '
        'Txt_Column
        '
        Me.Txt_Column.Location = New System.Drawing.Point(132, 96)
        Me.Txt_Column.Name = "Txt_Column"
        Me.Txt_Column.Size = New System.Drawing.Size(181, 20)
        Me.Txt_Column.TabIndex = 5
        '
        'Lb_RowCount
        '
        Me.Lb_RowCount.AutoSize = True
        Me.Lb_RowCount.Location = New System.Drawing.Point(9, 58)
        Me.Lb_RowCount.Name = "Lb_RowCount"
        Me.Lb_RowCount.Size = New System.Drawing.Size(29, 13)
        Me.Lb_RowCount.TabIndex = 3
        Me.Lb_RowCount.Text = "Row"
        '
        'Lb_ColumnCount
        '
        Me.Lb_ColumnCount.AutoSize = True
        Me.Lb_ColumnCount.Location = New System.Drawing.Point(9, 103)
        Me.Lb_ColumnCount.Name = "Lb_ColumnCount"
        Me.Lb_ColumnCount.Size = New System.Drawing.Size(42, 13)
        Me.Lb_ColumnCount.TabIndex = 2
        Me.Lb_ColumnCount.Text = "Column"
        '
        'Lb_Option
        '
        Me.Lb_Option.AutoSize = True
        Me.Lb_Option.Location = New System.Drawing.Point(7, 22)
        Me.Lb_Option.Name = "Lb_Option"
        Me.Lb_Option.Size = New System.Drawing.Size(86, 13)
        Me.Lb_Option.TabIndex = 0
        Me.Lb_Option.Text = "Select an Option"
        '
        'Cmb_Options
        '
        Me.Cmb_Options.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Options.FormattingEnabled = True
        Me.Cmb_Options.Location = New System.Drawing.Point(132, 19)
        Me.Cmb_Options.Name = "Cmb_Options"
        Me.Cmb_Options.Size = New System.Drawing.Size(181, 21)
        Me.Cmb_Options.TabIndex = 1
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
        Me.TLP_LastRow.Location = New System.Drawing.Point(3, 339)
        Me.TLP_LastRow.Name = "TLP_LastRow"
        Me.TLP_LastRow.RowCount = 1
        Me.TLP_LastRow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP_LastRow.Size = New System.Drawing.Size(444, 38)
        Me.TLP_LastRow.TabIndex = 6
        '
        'TLP_Main
        '
        Me.TLP_Main.ColumnCount = 1
        Me.TLP_Main.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP_Main.Controls.Add(Me.tab_PrintSetup, 0, 0)
        Me.TLP_Main.Controls.Add(Me.TLP_LastRow, 0, 1)
        Me.TLP_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLP_Main.Location = New System.Drawing.Point(0, 0)
        Me.TLP_Main.Name = "TLP_Main"
        Me.TLP_Main.RowCount = 2
        Me.TLP_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TLP_Main.Size = New System.Drawing.Size(450, 380)
        Me.TLP_Main.TabIndex = 2
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(83, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 32)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_PrintSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(450, 380)
        Me.Controls.Add(Me.TLP_Main)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_PrintSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Print Setup"
        Me.PrintSetup.ResumeLayout(False)
        Me.PrintSetup.PerformLayout()
        Me.Grp_SetPrintArea.ResumeLayout(False)
        Me.Grp_SetPrintArea.PerformLayout()
        Me.tab_PrintSetup.ResumeLayout(False)
        Me.PrintArea.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TLP_LastRow.ResumeLayout(False)
        Me.TLP_Main.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents PrintSetup As System.Windows.Forms.TabPage
    Friend WithEvents tab_PrintSetup As Global.System.Windows.Forms.CustomTabControl
    Friend WithEvents TLP_LastRow As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TLP_Main As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ChkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents lstAvlFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblAvailableFields As System.Windows.Forms.Label
    Friend WithEvents PrintArea As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_Row As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Column As System.Windows.Forms.TextBox
    Friend WithEvents Lb_RowCount As System.Windows.Forms.Label
    Friend WithEvents Lb_ColumnCount As System.Windows.Forms.Label
    Friend WithEvents Lb_Option As System.Windows.Forms.Label
    Friend WithEvents Cmb_Options As System.Windows.Forms.ComboBox
    Friend WithEvents Grp_SetPrintArea As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_EntireSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SelectedRange As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
