<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_ArrangeSheets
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ArrangeSheets))
        Me.tabCtrlSystematicSampling = New System.Windows.Forms.CustomTabControl
        Me.Input = New System.Windows.Forms.TabPage
        Me.Chk_IndexSheet = New System.Windows.Forms.CheckBox
        Me.Rb_Manual = New System.Windows.Forms.RadioButton
        Me.Rb_Alphabetic = New System.Windows.Forms.RadioButton
        Me.Btn_Up = New System.Windows.Forms.Button
        Me.Btn_Down = New System.Windows.Forms.Button
        Me.lb_ArrangeSheets = New System.Windows.Forms.ListBox
        Me.lblAvailableFields = New System.Windows.Forms.Label
        Me.buttonCancel = New System.Windows.Forms.Button
        Me.buttonOK = New System.Windows.Forms.Button
        Me.buttonHelp = New System.Windows.Forms.Button
        Me.Btn_QuickTip = New System.Windows.Forms.Button
        Me.tabCtrlSystematicSampling.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabCtrlSystematicSampling
        '
        Me.tabCtrlSystematicSampling.Controls.Add(Me.Input)
        Me.tabCtrlSystematicSampling.DisplayStyle = System.Windows.Forms.TabStyle.ColorPanel
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.FocusTrack = False
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.HotTrack = True
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.Opacity = 1.0!
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.Overlap = 16
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.Radius = 16
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.ShowTabCloser = False
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabCtrlSystematicSampling.HotTrack = True
        Me.tabCtrlSystematicSampling.Location = New System.Drawing.Point(2, 3)
        Me.tabCtrlSystematicSampling.Name = "tabCtrlSystematicSampling"
        Me.tabCtrlSystematicSampling.SelectedIndex = 0
        Me.tabCtrlSystematicSampling.Size = New System.Drawing.Size(357, 355)
        Me.tabCtrlSystematicSampling.TabIndex = 9
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.Chk_IndexSheet)
        Me.Input.Controls.Add(Me.Rb_Manual)
        Me.Input.Controls.Add(Me.Rb_Alphabetic)
        Me.Input.Controls.Add(Me.Btn_Up)
        Me.Input.Controls.Add(Me.Btn_Down)
        Me.Input.Controls.Add(Me.lb_ArrangeSheets)
        Me.Input.Controls.Add(Me.lblAvailableFields)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(349, 324)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'Chk_IndexSheet
        '
        Me.Chk_IndexSheet.AutoSize = True
        Me.Chk_IndexSheet.Checked = True
        Me.Chk_IndexSheet.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_IndexSheet.Location = New System.Drawing.Point(18, 302)
        Me.Chk_IndexSheet.Name = "Chk_IndexSheet"
        Me.Chk_IndexSheet.Size = New System.Drawing.Size(83, 17)
        Me.Chk_IndexSheet.TabIndex = 53
        Me.Chk_IndexSheet.Text = "Index Sheet"
        Me.Chk_IndexSheet.UseVisualStyleBackColor = True
        '
        'Rb_Manual
        '
        Me.Rb_Manual.AutoSize = True
        Me.Rb_Manual.Checked = True
        Me.Rb_Manual.Location = New System.Drawing.Point(55, 12)
        Me.Rb_Manual.Name = "Rb_Manual"
        Me.Rb_Manual.Size = New System.Drawing.Size(60, 17)
        Me.Rb_Manual.TabIndex = 15
        Me.Rb_Manual.TabStop = True
        Me.Rb_Manual.Text = "Manual"
        Me.Rb_Manual.UseVisualStyleBackColor = True
        '
        'Rb_Alphabetic
        '
        Me.Rb_Alphabetic.AutoSize = True
        Me.Rb_Alphabetic.Location = New System.Drawing.Point(166, 12)
        Me.Rb_Alphabetic.Name = "Rb_Alphabetic"
        Me.Rb_Alphabetic.Size = New System.Drawing.Size(75, 17)
        Me.Rb_Alphabetic.TabIndex = 16
        Me.Rb_Alphabetic.Text = "Alphabetic"
        Me.Rb_Alphabetic.UseVisualStyleBackColor = True
        '
        'Btn_Up
        '
        Me.Btn_Up.FlatAppearance.BorderSize = 0
        Me.Btn_Up.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Up.Image = My.Resources.Resources.eCAAT_DownArrow
        Me.Btn_Up.Location = New System.Drawing.Point(306, 121)
        Me.Btn_Up.Name = "Btn_Up"
        Me.Btn_Up.Size = New System.Drawing.Size(35, 40)
        Me.Btn_Up.TabIndex = 52
        Me.Btn_Up.UseVisualStyleBackColor = True
        '
        'Btn_Down
        '
        Me.Btn_Down.FlatAppearance.BorderSize = 0
        Me.Btn_Down.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Down.Image = My.Resources.Resources.eCAAT_UpArrow
        Me.Btn_Down.Location = New System.Drawing.Point(306, 192)
        Me.Btn_Down.Name = "Btn_Down"
        Me.Btn_Down.Size = New System.Drawing.Size(35, 40)
        Me.Btn_Down.TabIndex = 51
        Me.Btn_Down.UseVisualStyleBackColor = True
        '
        'lb_ArrangeSheets
        '
        Me.lb_ArrangeSheets.FormattingEnabled = True
        Me.lb_ArrangeSheets.Location = New System.Drawing.Point(18, 60)
        Me.lb_ArrangeSheets.Name = "lb_ArrangeSheets"
        Me.lb_ArrangeSheets.Size = New System.Drawing.Size(280, 238)
        Me.lb_ArrangeSheets.TabIndex = 50
        '
        'lblAvailableFields
        '
        Me.lblAvailableFields.AutoSize = True
        Me.lblAvailableFields.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAvailableFields.Location = New System.Drawing.Point(15, 39)
        Me.lblAvailableFields.Name = "lblAvailableFields"
        Me.lblAvailableFields.Size = New System.Drawing.Size(86, 13)
        Me.lblAvailableFields.TabIndex = 49
        Me.lblAvailableFields.Text = "&Arrange Sheets :"
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(282, 358)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(73, 25)
        Me.buttonCancel.TabIndex = 14
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'buttonOK
        '
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(199, 358)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(73, 25)
        Me.buttonOK.TabIndex = 13
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'buttonHelp
        '
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(6, 358)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(73, 25)
        Me.buttonHelp.TabIndex = 12
        Me.buttonHelp.Text = "&Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(85, 358)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 25)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_ArrangeSheets
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(361, 385)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.tabCtrlSystematicSampling)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_ArrangeSheets"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Rearrange Sheets"
        Me.tabCtrlSystematicSampling.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.Input.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabCtrlSystematicSampling As System.Windows.Forms.CustomTabControl
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents lblAvailableFields As System.Windows.Forms.Label
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents lb_ArrangeSheets As System.Windows.Forms.ListBox
    Friend WithEvents Btn_Down As System.Windows.Forms.Button
    Friend WithEvents Btn_Up As System.Windows.Forms.Button
    Friend WithEvents Rb_Manual As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Alphabetic As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_IndexSheet As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
