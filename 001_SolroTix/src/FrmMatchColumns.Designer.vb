<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMatchColumns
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMatchColumns))
        Me.lst_unmatchedsheet = New System.Windows.Forms.ListBox()
        Me.lblPrimaryField = New System.Windows.Forms.Label()
        Me.cboAppendPrimaryFile = New System.Windows.Forms.ComboBox()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.lblSecondaryField = New System.Windows.Forms.Label()
        Me.lblPrimaryFile = New System.Windows.Forms.Label()
        Me.SelectFile = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Btn_Navigate_To_AppendFunction = New System.Windows.Forms.Button()
        Me.lstSelFlds = New System.Windows.Forms.ListBox()
        Me.lst_matchedsheet = New System.Windows.Forms.ListBox()
        Me.tabCtrlAppend = New System.Windows.Forms.CustomTabControl()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.SelectFile.SuspendLayout()
        Me.tabCtrlAppend.SuspendLayout()
        Me.SuspendLayout()
        '
        'lst_unmatchedsheet
        '
        Me.lst_unmatchedsheet.FormattingEnabled = True
        Me.lst_unmatchedsheet.Location = New System.Drawing.Point(12, 76)
        Me.lst_unmatchedsheet.Name = "lst_unmatchedsheet"
        Me.lst_unmatchedsheet.Size = New System.Drawing.Size(174, 225)
        Me.lst_unmatchedsheet.TabIndex = 9
        '
        'lblPrimaryField
        '
        Me.lblPrimaryField.AutoSize = True
        Me.lblPrimaryField.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrimaryField.Location = New System.Drawing.Point(54, 55)
        Me.lblPrimaryField.Name = "lblPrimaryField"
        Me.lblPrimaryField.Size = New System.Drawing.Size(102, 13)
        Me.lblPrimaryField.TabIndex = 4
        Me.lblPrimaryField.Text = "Un Matched Sheets"
        '
        'cboAppendPrimaryFile
        '
        Me.cboAppendPrimaryFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAppendPrimaryFile.FormattingEnabled = True
        Me.cboAppendPrimaryFile.Location = New System.Drawing.Point(165, 16)
        Me.cboAppendPrimaryFile.Name = "cboAppendPrimaryFile"
        Me.cboAppendPrimaryFile.Size = New System.Drawing.Size(211, 21)
        Me.cboAppendPrimaryFile.TabIndex = 2
        '
        'buttonOK
        '
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(239, 386)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(73, 31)
        Me.buttonOK.TabIndex = 10
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        Me.buttonOK.Visible = False
        '
        'buttonHelp
        '
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(5, 386)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(73, 31)
        Me.buttonHelp.TabIndex = 9
        Me.buttonHelp.Text = "&Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(326, 386)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(73, 31)
        Me.buttonCancel.TabIndex = 11
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'lblSecondaryField
        '
        Me.lblSecondaryField.AutoSize = True
        Me.lblSecondaryField.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSecondaryField.Location = New System.Drawing.Point(229, 54)
        Me.lblSecondaryField.Name = "lblSecondaryField"
        Me.lblSecondaryField.Size = New System.Drawing.Size(85, 13)
        Me.lblSecondaryField.TabIndex = 5
        Me.lblSecondaryField.Text = "Matched Sheets"
        '
        'lblPrimaryFile
        '
        Me.lblPrimaryFile.AutoSize = True
        Me.lblPrimaryFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrimaryFile.Location = New System.Drawing.Point(58, 20)
        Me.lblPrimaryFile.Name = "lblPrimaryFile"
        Me.lblPrimaryFile.Size = New System.Drawing.Size(96, 13)
        Me.lblPrimaryFile.TabIndex = 0
        Me.lblPrimaryFile.Text = "Select Primary File:"
        '
        'SelectFile
        '
        Me.SelectFile.AccessibleName = "tabCtrlSelectFile"
        Me.SelectFile.BackColor = System.Drawing.SystemColors.Control
        Me.SelectFile.Controls.Add(Me.Label1)
        Me.SelectFile.Controls.Add(Me.Label2)
        Me.SelectFile.Controls.Add(Me.Btn_Navigate_To_AppendFunction)
        Me.SelectFile.Controls.Add(Me.lstSelFlds)
        Me.SelectFile.Controls.Add(Me.lst_matchedsheet)
        Me.SelectFile.Controls.Add(Me.lst_unmatchedsheet)
        Me.SelectFile.Controls.Add(Me.lblSecondaryField)
        Me.SelectFile.Controls.Add(Me.lblPrimaryField)
        Me.SelectFile.Controls.Add(Me.cboAppendPrimaryFile)
        Me.SelectFile.Controls.Add(Me.lblPrimaryFile)
        Me.SelectFile.Location = New System.Drawing.Point(4, 27)
        Me.SelectFile.Name = "SelectFile"
        Me.SelectFile.Padding = New System.Windows.Forms.Padding(3)
        Me.SelectFile.Size = New System.Drawing.Size(394, 345)
        Me.SelectFile.TabIndex = 0
        Me.SelectFile.Text = "Select File"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(6, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "STEP 1:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(171, 310)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "STEP 2:"
        '
        'Btn_Navigate_To_AppendFunction
        '
        Me.Btn_Navigate_To_AppendFunction.Location = New System.Drawing.Point(234, 310)
        Me.Btn_Navigate_To_AppendFunction.Name = "Btn_Navigate_To_AppendFunction"
        Me.Btn_Navigate_To_AppendFunction.Size = New System.Drawing.Size(142, 23)
        Me.Btn_Navigate_To_AppendFunction.TabIndex = 12
        Me.Btn_Navigate_To_AppendFunction.Text = "Append Sheets"
        Me.Btn_Navigate_To_AppendFunction.UseVisualStyleBackColor = True
        Me.Btn_Navigate_To_AppendFunction.Visible = False
        '
        'lstSelFlds
        '
        Me.lstSelFlds.FormattingEnabled = True
        Me.lstSelFlds.Location = New System.Drawing.Point(3, 310)
        Me.lstSelFlds.Name = "lstSelFlds"
        Me.lstSelFlds.Size = New System.Drawing.Size(67, 17)
        Me.lstSelFlds.TabIndex = 11
        Me.lstSelFlds.Visible = False
        '
        'lst_matchedsheet
        '
        Me.lst_matchedsheet.FormattingEnabled = True
        Me.lst_matchedsheet.Location = New System.Drawing.Point(202, 76)
        Me.lst_matchedsheet.Name = "lst_matchedsheet"
        Me.lst_matchedsheet.Size = New System.Drawing.Size(174, 225)
        Me.lst_matchedsheet.TabIndex = 10
        '
        'tabCtrlAppend
        '
        Me.tabCtrlAppend.Controls.Add(Me.SelectFile)
        Me.tabCtrlAppend.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.tabCtrlAppend.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlAppend.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlAppend.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabCtrlAppend.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabCtrlAppend.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabCtrlAppend.DisplayStyleProvider.FocusTrack = False
        Me.tabCtrlAppend.DisplayStyleProvider.HotTrack = True
        Me.tabCtrlAppend.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabCtrlAppend.DisplayStyleProvider.Opacity = 1.0!
        Me.tabCtrlAppend.DisplayStyleProvider.Overlap = 16
        Me.tabCtrlAppend.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabCtrlAppend.DisplayStyleProvider.Radius = 20
        Me.tabCtrlAppend.DisplayStyleProvider.ShowTabCloser = False
        Me.tabCtrlAppend.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabCtrlAppend.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlAppend.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabCtrlAppend.HotTrack = True
        Me.tabCtrlAppend.Location = New System.Drawing.Point(1, 4)
        Me.tabCtrlAppend.Name = "tabCtrlAppend"
        Me.tabCtrlAppend.SelectedIndex = 0
        Me.tabCtrlAppend.Size = New System.Drawing.Size(402, 376)
        Me.tabCtrlAppend.TabIndex = 8
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(84, 386)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 31)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'FrmMatchColumns
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(405, 423)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.tabCtrlAppend)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmMatchColumns"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Match Columns"
        Me.SelectFile.ResumeLayout(False)
        Me.SelectFile.PerformLayout()
        Me.tabCtrlAppend.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lst_unmatchedsheet As ListBox
    Friend WithEvents lblPrimaryField As Label
    Friend WithEvents cboAppendPrimaryFile As ComboBox
    Friend WithEvents buttonOK As Button
    Friend WithEvents buttonHelp As Button
    Friend WithEvents buttonCancel As Button
    Friend WithEvents lblSecondaryField As Label
    Friend WithEvents lblPrimaryFile As Label
    Friend WithEvents SelectFile As TabPage
    Friend WithEvents tabCtrlAppend As CustomTabControl
    Friend WithEvents lst_matchedsheet As ListBox
    Friend WithEvents lstSelFlds As ListBox
    Friend WithEvents Btn_Navigate_To_AppendFunction As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Btn_QuickTip As Button
End Class
