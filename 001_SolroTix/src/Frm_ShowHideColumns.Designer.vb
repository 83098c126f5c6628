<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_ShowHideColumns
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ShowHideColumns))
        Me.TLP_Main = New System.Windows.Forms.TableLayoutPanel()
        Me.tab_PrintSetup = New System.Windows.Forms.CustomTabControl()
        Me.HideCol = New System.Windows.Forms.TabPage()
        Me.ChkSelectAll_Hide = New System.Windows.Forms.CheckBox()
        Me.lblAvailableFields = New System.Windows.Forms.Label()
        Me.lstHideFlds = New System.Windows.Forms.CheckedListBox()
        Me.UnhideCol = New System.Windows.Forms.TabPage()
        Me.ChkSelectAll_UnHide = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstShowFlds = New System.Windows.Forms.CheckedListBox()
        Me.TLP_LastRow = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.TLP_Main.SuspendLayout()
        Me.tab_PrintSetup.SuspendLayout()
        Me.HideCol.SuspendLayout()
        Me.UnhideCol.SuspendLayout()
        Me.TLP_LastRow.SuspendLayout()
        Me.SuspendLayout()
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
        Me.TLP_Main.Size = New System.Drawing.Size(426, 391)
        Me.TLP_Main.TabIndex = 3
        '
        'tab_PrintSetup
        '
        Me.tab_PrintSetup.Controls.Add(Me.HideCol)
        Me.tab_PrintSetup.Controls.Add(Me.UnhideCol)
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
        Me.tab_PrintSetup.Size = New System.Drawing.Size(420, 341)
        Me.tab_PrintSetup.TabIndex = 5
        '
        'HideCol
        '
        Me.HideCol.AccessibleName = "tabCtrlTotalOn"
        Me.HideCol.BackColor = System.Drawing.SystemColors.Control
        Me.HideCol.Controls.Add(Me.ChkSelectAll_Hide)
        Me.HideCol.Controls.Add(Me.lblAvailableFields)
        Me.HideCol.Controls.Add(Me.lstHideFlds)
        Me.HideCol.Location = New System.Drawing.Point(4, 27)
        Me.HideCol.Name = "HideCol"
        Me.HideCol.Padding = New System.Windows.Forms.Padding(3)
        Me.HideCol.Size = New System.Drawing.Size(412, 310)
        Me.HideCol.TabIndex = 0
        Me.HideCol.Text = "Hide Columns"
        '
        'ChkSelectAll_Hide
        '
        Me.ChkSelectAll_Hide.AutoSize = True
        Me.ChkSelectAll_Hide.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ChkSelectAll_Hide.Location = New System.Drawing.Point(23, 270)
        Me.ChkSelectAll_Hide.Name = "ChkSelectAll_Hide"
        Me.ChkSelectAll_Hide.Size = New System.Drawing.Size(70, 17)
        Me.ChkSelectAll_Hide.TabIndex = 54
        Me.ChkSelectAll_Hide.Text = "Select &All"
        Me.ChkSelectAll_Hide.UseVisualStyleBackColor = True
        '
        'lblAvailableFields
        '
        Me.lblAvailableFields.AutoSize = True
        Me.lblAvailableFields.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAvailableFields.Location = New System.Drawing.Point(20, 18)
        Me.lblAvailableFields.Name = "lblAvailableFields"
        Me.lblAvailableFields.Size = New System.Drawing.Size(119, 13)
        Me.lblAvailableFields.TabIndex = 52
        Me.lblAvailableFields.Text = "&Select Visible Columns :"
        '
        'lstHideFlds
        '
        Me.lstHideFlds.CheckOnClick = True
        Me.lstHideFlds.FormattingEnabled = True
        Me.lstHideFlds.Location = New System.Drawing.Point(23, 44)
        Me.lstHideFlds.Name = "lstHideFlds"
        Me.lstHideFlds.Size = New System.Drawing.Size(314, 214)
        Me.lstHideFlds.TabIndex = 53
        '
        'UnhideCol
        '
        Me.UnhideCol.BackColor = System.Drawing.SystemColors.Control
        Me.UnhideCol.Controls.Add(Me.ChkSelectAll_UnHide)
        Me.UnhideCol.Controls.Add(Me.Label1)
        Me.UnhideCol.Controls.Add(Me.lstShowFlds)
        Me.UnhideCol.Location = New System.Drawing.Point(4, 27)
        Me.UnhideCol.Name = "UnhideCol"
        Me.UnhideCol.Size = New System.Drawing.Size(412, 310)
        Me.UnhideCol.TabIndex = 1
        Me.UnhideCol.Text = "Unhide Columns"
        '
        'ChkSelectAll_UnHide
        '
        Me.ChkSelectAll_UnHide.AutoSize = True
        Me.ChkSelectAll_UnHide.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ChkSelectAll_UnHide.Location = New System.Drawing.Point(19, 272)
        Me.ChkSelectAll_UnHide.Name = "ChkSelectAll_UnHide"
        Me.ChkSelectAll_UnHide.Size = New System.Drawing.Size(70, 17)
        Me.ChkSelectAll_UnHide.TabIndex = 57
        Me.ChkSelectAll_UnHide.Text = "Select &All"
        Me.ChkSelectAll_UnHide.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(123, 13)
        Me.Label1.TabIndex = 55
        Me.Label1.Text = "&Select Hidden Columns :"
        '
        'lstShowFlds
        '
        Me.lstShowFlds.CheckOnClick = True
        Me.lstShowFlds.FormattingEnabled = True
        Me.lstShowFlds.Location = New System.Drawing.Point(19, 46)
        Me.lstShowFlds.Name = "lstShowFlds"
        Me.lstShowFlds.Size = New System.Drawing.Size(314, 214)
        Me.lstShowFlds.TabIndex = 56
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
        Me.TLP_LastRow.Location = New System.Drawing.Point(3, 350)
        Me.TLP_LastRow.Name = "TLP_LastRow"
        Me.TLP_LastRow.RowCount = 1
        Me.TLP_LastRow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP_LastRow.Size = New System.Drawing.Size(420, 38)
        Me.TLP_LastRow.TabIndex = 6
        '
        'Btn_OK
        '
        Me.Btn_OK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_OK.Location = New System.Drawing.Point(263, 3)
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
        Me.Btn_Cancel.Location = New System.Drawing.Point(343, 3)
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
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 32)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_ShowHideColumns
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(426, 391)
        Me.Controls.Add(Me.TLP_Main)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_ShowHideColumns"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Hide / Unhide Columns"
        Me.TLP_Main.ResumeLayout(False)
        Me.tab_PrintSetup.ResumeLayout(False)
        Me.HideCol.ResumeLayout(False)
        Me.HideCol.PerformLayout()
        Me.UnhideCol.ResumeLayout(False)
        Me.UnhideCol.PerformLayout()
        Me.TLP_LastRow.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TLP_Main As TableLayoutPanel
    Friend WithEvents tab_PrintSetup As CustomTabControl
    Friend WithEvents HideCol As TabPage
    Friend WithEvents ChkSelectAll_Hide As CheckBox
    Friend WithEvents lblAvailableFields As Label
    Friend WithEvents lstHideFlds As CheckedListBox
    Friend WithEvents UnhideCol As TabPage
    Friend WithEvents TLP_LastRow As TableLayoutPanel
    Friend WithEvents Btn_OK As Button
    Friend WithEvents Btn_Cancel As Button
    Friend WithEvents Btn_Help As Button
    Friend WithEvents ChkSelectAll_UnHide As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lstShowFlds As CheckedListBox
    Friend WithEvents Btn_QuickTip As Button
End Class
