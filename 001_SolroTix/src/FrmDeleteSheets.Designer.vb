<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDeleteSheets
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmDeleteSheets))
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.ErrorProvider2 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Input = New System.Windows.Forms.TabPage()
        Me.ChkSelectAll = New System.Windows.Forms.CheckBox()
        Me.lstAvlFlds = New System.Windows.Forms.CheckedListBox()
        Me.lblAvailableFields = New System.Windows.Forms.Label()
        Me.tabCtrlSystematicSampling = New System.Windows.Forms.CustomTabControl()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Input.SuspendLayout()
        Me.tabCtrlSystematicSampling.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.buttonCancel.Location = New System.Drawing.Point(348, 338)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(73, 34)
        Me.buttonCancel.TabIndex = 11
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'buttonOK
        '
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.buttonOK.Location = New System.Drawing.Point(258, 338)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(73, 34)
        Me.buttonOK.TabIndex = 10
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'buttonHelp
        '
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.buttonHelp.Location = New System.Drawing.Point(8, 338)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(73, 34)
        Me.buttonHelp.TabIndex = 9
        Me.buttonHelp.Text = "&Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'ErrorProvider2
        '
        Me.ErrorProvider2.ContainerControl = Me
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.ChkSelectAll)
        Me.Input.Controls.Add(Me.lstAvlFlds)
        Me.Input.Controls.Add(Me.lblAvailableFields)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(413, 298)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'ChkSelectAll
        '
        Me.ChkSelectAll.AutoSize = True
        Me.ChkSelectAll.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.ChkSelectAll.Location = New System.Drawing.Point(18, 267)
        Me.ChkSelectAll.Name = "ChkSelectAll"
        Me.ChkSelectAll.Size = New System.Drawing.Size(70, 17)
        Me.ChkSelectAll.TabIndex = 51
        Me.ChkSelectAll.Text = "Select &All"
        Me.ChkSelectAll.UseVisualStyleBackColor = True
        '
        'lstAvlFlds
        '
        Me.lstAvlFlds.CheckOnClick = True
        Me.lstAvlFlds.FormattingEnabled = True
        Me.lstAvlFlds.Location = New System.Drawing.Point(18, 42)
        Me.lstAvlFlds.Name = "lstAvlFlds"
        Me.lstAvlFlds.Size = New System.Drawing.Size(348, 214)
        Me.lstAvlFlds.TabIndex = 50
        '
        'lblAvailableFields
        '
        Me.lblAvailableFields.AutoSize = True
        Me.lblAvailableFields.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.lblAvailableFields.Location = New System.Drawing.Point(15, 17)
        Me.lblAvailableFields.Name = "lblAvailableFields"
        Me.lblAvailableFields.Size = New System.Drawing.Size(73, 13)
        Me.lblAvailableFields.TabIndex = 49
        Me.lblAvailableFields.Text = "&Select Sheets"
        '
        'tabCtrlSystematicSampling
        '
        Me.tabCtrlSystematicSampling.Controls.Add(Me.Input)
        Me.tabCtrlSystematicSampling.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        '
        '
        '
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
        Me.tabCtrlSystematicSampling.Location = New System.Drawing.Point(4, 3)
        Me.tabCtrlSystematicSampling.Name = "tabCtrlSystematicSampling"
        Me.tabCtrlSystematicSampling.SelectedIndex = 0
        Me.tabCtrlSystematicSampling.Size = New System.Drawing.Size(421, 329)
        Me.tabCtrlSystematicSampling.TabIndex = 8
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(87, 338)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 34)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'FrmDeleteSheets
        '
        Me.AcceptButton = Me.buttonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.buttonCancel
        Me.ClientSize = New System.Drawing.Size(432, 379)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.tabCtrlSystematicSampling)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmDeleteSheets"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Delete Sheets"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Input.ResumeLayout(False)
        Me.Input.PerformLayout()
        Me.tabCtrlSystematicSampling.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents tabCtrlSystematicSampling As System.Windows.Forms.CustomTabControl
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents ChkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents lstAvlFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblAvailableFields As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider2 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
