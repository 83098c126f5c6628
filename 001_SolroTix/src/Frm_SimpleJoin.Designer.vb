<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SimpleJoin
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_SimpleJoin))
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblPrimaryFile = New System.Windows.Forms.Label()
        Me.lblSecondaryFile = New System.Windows.Forms.Label()
        Me.cboJoinPriFiles = New System.Windows.Forms.ComboBox()
        Me.cboJoinSecFiles = New System.Windows.Forms.ComboBox()
        Me.GrpBoxJoinFiles = New System.Windows.Forms.GroupBox()
        Me.CboGroupBy = New System.Windows.Forms.CheckedListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Lbl_GrpFldToCompare = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Chlb_SecondaryFields = New System.Windows.Forms.CheckedListBox()
        Me.Chlb_PrimaryFields = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_NotInSecondary = New System.Windows.Forms.CheckBox()
        Me.Chk_AllInPrimary = New System.Windows.Forms.CheckBox()
        Me.Chk_FullyMatched = New System.Windows.Forms.CheckBox()
        Me.tabCtrlRelationJoinFiles = New System.Windows.Forms.CustomTabControl()
        Me.JoinFiles = New System.Windows.Forms.TabPage()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.lblEnterQuery = New System.Windows.Forms.Label()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.GrpBoxJoinFiles.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabCtrlRelationJoinFiles.SuspendLayout()
        Me.JoinFiles.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(24, 190)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 42
        Me.Label8.Text = "STEP 5:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(243, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 43
        Me.Label9.Text = "STEP 2:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(24, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 13)
        Me.Label10.TabIndex = 44
        Me.Label10.Text = "STEP 1:"
        '
        'lblPrimaryFile
        '
        Me.lblPrimaryFile.AutoSize = True
        Me.lblPrimaryFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrimaryFile.Location = New System.Drawing.Point(77, 19)
        Me.lblPrimaryFile.Name = "lblPrimaryFile"
        Me.lblPrimaryFile.Size = New System.Drawing.Size(63, 13)
        Me.lblPrimaryFile.TabIndex = 28
        Me.lblPrimaryFile.Text = "Pri&mary File:"
        '
        'lblSecondaryFile
        '
        Me.lblSecondaryFile.AutoSize = True
        Me.lblSecondaryFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSecondaryFile.Location = New System.Drawing.Point(295, 19)
        Me.lblSecondaryFile.Name = "lblSecondaryFile"
        Me.lblSecondaryFile.Size = New System.Drawing.Size(80, 13)
        Me.lblSecondaryFile.TabIndex = 29
        Me.lblSecondaryFile.Text = "Seco&ndary File:"
        '
        'cboJoinPriFiles
        '
        Me.cboJoinPriFiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJoinPriFiles.FormattingEnabled = True
        Me.cboJoinPriFiles.Location = New System.Drawing.Point(27, 37)
        Me.cboJoinPriFiles.Name = "cboJoinPriFiles"
        Me.cboJoinPriFiles.Size = New System.Drawing.Size(185, 21)
        Me.cboJoinPriFiles.TabIndex = 30
        '
        'cboJoinSecFiles
        '
        Me.cboJoinSecFiles.FormattingEnabled = True
        Me.cboJoinSecFiles.Location = New System.Drawing.Point(246, 37)
        Me.cboJoinSecFiles.Name = "cboJoinSecFiles"
        Me.cboJoinSecFiles.Size = New System.Drawing.Size(185, 21)
        Me.cboJoinSecFiles.TabIndex = 31
        '
        'GrpBoxJoinFiles
        '
        Me.GrpBoxJoinFiles.Controls.Add(Me.CboGroupBy)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Label1)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Lbl_GrpFldToCompare)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Label18)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Label13)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Chlb_SecondaryFields)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Chlb_PrimaryFields)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Label8)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Label9)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Label10)
        Me.GrpBoxJoinFiles.Controls.Add(Me.lblPrimaryFile)
        Me.GrpBoxJoinFiles.Controls.Add(Me.lblSecondaryFile)
        Me.GrpBoxJoinFiles.Controls.Add(Me.cboJoinPriFiles)
        Me.GrpBoxJoinFiles.Controls.Add(Me.cboJoinSecFiles)
        Me.GrpBoxJoinFiles.Controls.Add(Me.GroupBox1)
        Me.GrpBoxJoinFiles.Location = New System.Drawing.Point(5, 6)
        Me.GrpBoxJoinFiles.Name = "GrpBoxJoinFiles"
        Me.GrpBoxJoinFiles.Size = New System.Drawing.Size(451, 358)
        Me.GrpBoxJoinFiles.TabIndex = 0
        Me.GrpBoxJoinFiles.TabStop = False
        Me.GrpBoxJoinFiles.Text = "Select Input :"
        '
        'CboGroupBy
        '
        Me.CboGroupBy.CheckOnClick = True
        Me.CboGroupBy.FormattingEnabled = True
        Me.CboGroupBy.Location = New System.Drawing.Point(246, 190)
        Me.CboGroupBy.Name = "CboGroupBy"
        Me.CboGroupBy.Size = New System.Drawing.Size(185, 79)
        Me.CboGroupBy.TabIndex = 52
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(15, 272)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 51
        Me.Label1.Text = "STEP 6:"
        '
        'Lbl_GrpFldToCompare
        '
        Me.Lbl_GrpFldToCompare.AutoSize = True
        Me.Lbl_GrpFldToCompare.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_GrpFldToCompare.Location = New System.Drawing.Point(95, 190)
        Me.Lbl_GrpFldToCompare.Name = "Lbl_GrpFldToCompare"
        Me.Lbl_GrpFldToCompare.Size = New System.Drawing.Size(117, 26)
        Me.Lbl_GrpFldToCompare.TabIndex = 49
        Me.Lbl_GrpFldToCompare.Text = "Select Columns to Add " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "         (Secondary File) :"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.Blue
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(243, 65)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(47, 13)
        Me.Label18.TabIndex = 48
        Me.Label18.Text = "STEP 4:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(24, 65)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 13)
        Me.Label13.TabIndex = 47
        Me.Label13.Text = "STEP 3:"
        '
        'Chlb_SecondaryFields
        '
        Me.Chlb_SecondaryFields.CheckOnClick = True
        Me.Chlb_SecondaryFields.FormattingEnabled = True
        Me.Chlb_SecondaryFields.Location = New System.Drawing.Point(246, 84)
        Me.Chlb_SecondaryFields.Name = "Chlb_SecondaryFields"
        Me.Chlb_SecondaryFields.Size = New System.Drawing.Size(185, 79)
        Me.Chlb_SecondaryFields.TabIndex = 46
        '
        'Chlb_PrimaryFields
        '
        Me.Chlb_PrimaryFields.CheckOnClick = True
        Me.Chlb_PrimaryFields.FormattingEnabled = True
        Me.Chlb_PrimaryFields.Location = New System.Drawing.Point(27, 84)
        Me.Chlb_PrimaryFields.Name = "Chlb_PrimaryFields"
        Me.Chlb_PrimaryFields.Size = New System.Drawing.Size(185, 79)
        Me.Chlb_PrimaryFields.TabIndex = 45
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_SelectAll)
        Me.GroupBox1.Controls.Add(Me.Chk_NotInSecondary)
        Me.GroupBox1.Controls.Add(Me.Chk_AllInPrimary)
        Me.GroupBox1.Controls.Add(Me.Chk_FullyMatched)
        Me.GroupBox1.Location = New System.Drawing.Point(27, 289)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(404, 65)
        Me.GroupBox1.TabIndex = 36
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select the Output Option :"
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(71, 42)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 54
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_NotInSecondary
        '
        Me.Chk_NotInSecondary.AutoSize = True
        Me.Chk_NotInSecondary.Location = New System.Drawing.Point(287, 20)
        Me.Chk_NotInSecondary.Name = "Chk_NotInSecondary"
        Me.Chk_NotInSecondary.Size = New System.Drawing.Size(109, 17)
        Me.Chk_NotInSecondary.TabIndex = 53
        Me.Chk_NotInSecondary.Text = "Not In Secondary"
        Me.Chk_NotInSecondary.UseVisualStyleBackColor = True
        '
        'Chk_AllInPrimary
        '
        Me.Chk_AllInPrimary.AutoSize = True
        Me.Chk_AllInPrimary.Location = New System.Drawing.Point(181, 20)
        Me.Chk_AllInPrimary.Name = "Chk_AllInPrimary"
        Me.Chk_AllInPrimary.Size = New System.Drawing.Size(86, 17)
        Me.Chk_AllInPrimary.TabIndex = 53
        Me.Chk_AllInPrimary.Text = "All In Primary"
        Me.Chk_AllInPrimary.UseVisualStyleBackColor = True
        '
        'Chk_FullyMatched
        '
        Me.Chk_FullyMatched.AutoSize = True
        Me.Chk_FullyMatched.Location = New System.Drawing.Point(71, 20)
        Me.Chk_FullyMatched.Name = "Chk_FullyMatched"
        Me.Chk_FullyMatched.Size = New System.Drawing.Size(92, 17)
        Me.Chk_FullyMatched.TabIndex = 53
        Me.Chk_FullyMatched.Text = "Fully Matched"
        Me.Chk_FullyMatched.UseVisualStyleBackColor = True
        '
        'tabCtrlRelationJoinFiles
        '
        Me.tabCtrlRelationJoinFiles.Controls.Add(Me.JoinFiles)
        Me.tabCtrlRelationJoinFiles.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.FocusTrack = False
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.HotTrack = True
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.Opacity = 1.0!
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.Overlap = 16
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.Radius = 22
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.ShowTabCloser = False
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabCtrlRelationJoinFiles.HotTrack = True
        Me.tabCtrlRelationJoinFiles.Location = New System.Drawing.Point(3, 3)
        Me.tabCtrlRelationJoinFiles.Name = "tabCtrlRelationJoinFiles"
        Me.tabCtrlRelationJoinFiles.SelectedIndex = 0
        Me.tabCtrlRelationJoinFiles.Size = New System.Drawing.Size(470, 400)
        Me.tabCtrlRelationJoinFiles.TabIndex = 23
        '
        'JoinFiles
        '
        Me.JoinFiles.AccessibleName = "tabCtrlJoinFiles"
        Me.JoinFiles.BackColor = System.Drawing.SystemColors.Control
        Me.JoinFiles.Controls.Add(Me.GrpBoxJoinFiles)
        Me.JoinFiles.Location = New System.Drawing.Point(4, 27)
        Me.JoinFiles.Name = "JoinFiles"
        Me.JoinFiles.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
        Me.JoinFiles.Size = New System.Drawing.Size(462, 369)
        Me.JoinFiles.TabIndex = 0
        Me.JoinFiles.Text = "Input"
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFrom.Location = New System.Drawing.Point(97, 86)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(0, 13)
        Me.lblFrom.TabIndex = 22
        '
        'lblEnterQuery
        '
        Me.lblEnterQuery.AutoSize = True
        Me.lblEnterQuery.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEnterQuery.Location = New System.Drawing.Point(225, 53)
        Me.lblEnterQuery.Name = "lblEnterQuery"
        Me.lblEnterQuery.Size = New System.Drawing.Size(0, 13)
        Me.lblEnterQuery.TabIndex = 21
        '
        'buttonHelp
        '
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(7, 406)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(73, 26)
        Me.buttonHelp.TabIndex = 24
        Me.buttonHelp.Text = "&Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(396, 406)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(73, 26)
        Me.buttonCancel.TabIndex = 26
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'buttonOK
        '
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(317, 406)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(73, 26)
        Me.buttonOK.TabIndex = 25
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(86, 407)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 25)
        Me.Btn_QuickTip.TabIndex = 35
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_SimpleJoin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(476, 436)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.tabCtrlRelationJoinFiles)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.lblEnterQuery)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.buttonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_SimpleJoin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Quick Join"
        Me.GrpBoxJoinFiles.ResumeLayout(False)
        Me.GrpBoxJoinFiles.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabCtrlRelationJoinFiles.ResumeLayout(False)
        Me.JoinFiles.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblPrimaryFile As System.Windows.Forms.Label
    Friend WithEvents lblSecondaryFile As System.Windows.Forms.Label
    Friend WithEvents cboJoinPriFiles As System.Windows.Forms.ComboBox
    Friend WithEvents cboJoinSecFiles As System.Windows.Forms.ComboBox
    Friend WithEvents GrpBoxJoinFiles As System.Windows.Forms.GroupBox
    Friend WithEvents tabCtrlRelationJoinFiles As System.Windows.Forms.CustomTabControl
    Friend WithEvents JoinFiles As System.Windows.Forms.TabPage
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents lblEnterQuery As System.Windows.Forms.Label
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Chlb_PrimaryFields As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chlb_SecondaryFields As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Lbl_GrpFldToCompare As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents CboGroupBy As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_NotInSecondary As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_AllInPrimary As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_FullyMatched As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
End Class
