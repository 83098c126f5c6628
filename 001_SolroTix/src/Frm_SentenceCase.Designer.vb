<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SentenceCase
    Inherits Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_SentenceCase))
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.tabCtrlDataSequence = New System.Windows.Forms.CustomTabControl()
        Me.FieldforSequence = New System.Windows.Forms.TabPage()
        Me.GrpBoxDataSequence = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectFlds = New System.Windows.Forms.CheckedListBox()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.tabCtrlDataSequence.SuspendLayout()
        Me.FieldforSequence.SuspendLayout()
        Me.GrpBoxDataSequence.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_QuickTip.Location = New System.Drawing.Point(81, 343)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 25)
        Me.Btn_QuickTip.TabIndex = 65
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'buttonOK
        '
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(216, 343)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(73, 25)
        Me.buttonOK.TabIndex = 63
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'buttonHelp
        '
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(2, 343)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(73, 25)
        Me.buttonHelp.TabIndex = 62
        Me.buttonHelp.Text = "&Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(291, 343)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(73, 25)
        Me.buttonCancel.TabIndex = 64
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'tabCtrlDataSequence
        '
        Me.tabCtrlDataSequence.Controls.Add(Me.FieldforSequence)
        Me.tabCtrlDataSequence.DisplayStyle = System.Windows.Forms.TabStyle.Rectangle
        Me.tabCtrlDataSequence.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlDataSequence.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlDataSequence.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabCtrlDataSequence.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabCtrlDataSequence.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabCtrlDataSequence.DisplayStyleProvider.FocusTrack = False
        Me.tabCtrlDataSequence.DisplayStyleProvider.HotTrack = True
        Me.tabCtrlDataSequence.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabCtrlDataSequence.DisplayStyleProvider.Opacity = 1.0!
        Me.tabCtrlDataSequence.DisplayStyleProvider.Overlap = 16
        Me.tabCtrlDataSequence.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabCtrlDataSequence.DisplayStyleProvider.Radius = 20
        Me.tabCtrlDataSequence.DisplayStyleProvider.ShowTabCloser = False
        Me.tabCtrlDataSequence.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabCtrlDataSequence.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlDataSequence.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabCtrlDataSequence.HotTrack = True
        Me.tabCtrlDataSequence.Location = New System.Drawing.Point(1, 2)
        Me.tabCtrlDataSequence.Name = "tabCtrlDataSequence"
        Me.tabCtrlDataSequence.SelectedIndex = 0
        Me.tabCtrlDataSequence.Size = New System.Drawing.Size(362, 335)
        Me.tabCtrlDataSequence.TabIndex = 61
        '
        'FieldforSequence
        '
        Me.FieldforSequence.AccessibleName = "tabCtrlFieldforSequence"
        Me.FieldforSequence.BackColor = System.Drawing.SystemColors.Control
        Me.FieldforSequence.Controls.Add(Me.GrpBoxDataSequence)
        Me.FieldforSequence.Location = New System.Drawing.Point(4, 27)
        Me.FieldforSequence.Name = "FieldforSequence"
        Me.FieldforSequence.Padding = New System.Windows.Forms.Padding(3)
        Me.FieldforSequence.Size = New System.Drawing.Size(354, 304)
        Me.FieldforSequence.TabIndex = 0
        Me.FieldforSequence.Text = "Input"
        '
        'GrpBoxDataSequence
        '
        Me.GrpBoxDataSequence.Controls.Add(Me.Chk_SelectFlds)
        Me.GrpBoxDataSequence.Controls.Add(Me.Chk_SelectAll)
        Me.GrpBoxDataSequence.Location = New System.Drawing.Point(17, 13)
        Me.GrpBoxDataSequence.Name = "GrpBoxDataSequence"
        Me.GrpBoxDataSequence.Size = New System.Drawing.Size(319, 285)
        Me.GrpBoxDataSequence.TabIndex = 0
        Me.GrpBoxDataSequence.TabStop = False
        Me.GrpBoxDataSequence.Text = "Select Fields :"
        '
        'Chk_SelectFlds
        '
        Me.Chk_SelectFlds.CheckOnClick = True
        Me.Chk_SelectFlds.FormattingEnabled = True
        Me.Chk_SelectFlds.Location = New System.Drawing.Point(23, 23)
        Me.Chk_SelectFlds.Name = "Chk_SelectFlds"
        Me.Chk_SelectFlds.Size = New System.Drawing.Size(277, 229)
        Me.Chk_SelectFlds.TabIndex = 3
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(23, 261)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 2
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Frm_SentenceCase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(364, 371)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.tabCtrlDataSequence)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_SentenceCase"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sentence Case"
        Me.tabCtrlDataSequence.ResumeLayout(False)
        Me.FieldforSequence.ResumeLayout(False)
        Me.GrpBoxDataSequence.ResumeLayout(False)
        Me.GrpBoxDataSequence.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents tabCtrlDataSequence As CustomTabControl
    Friend WithEvents FieldforSequence As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxDataSequence As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SelectFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
End Class
