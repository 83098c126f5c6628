<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_AppendFiles_NewLogic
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_AppendFiles_NewLogic))
        Me.cboAppendPrimaryFile = New System.Windows.Forms.ComboBox()
        Me.Chlb_SelectWorkSheets = New System.Windows.Forms.CheckedListBox()
        Me.lblSecondaryField = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Rb_SelectCellRngToReadColumn = New System.Windows.Forms.RadioButton()
        Me.Rb_RemoveTopXRows = New System.Windows.Forms.RadioButton()
        Me.Lbl_Name = New System.Windows.Forms.Label()
        Me.Txt_EnterValue = New System.Windows.Forms.TextBox()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Ok = New System.Windows.Forms.Button()
        Me.Chk_RemoveSpecialCharacters = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboAppendPrimaryFile
        '
        Me.cboAppendPrimaryFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAppendPrimaryFile.FormattingEnabled = True
        Me.cboAppendPrimaryFile.Location = New System.Drawing.Point(158, 13)
        Me.cboAppendPrimaryFile.Name = "cboAppendPrimaryFile"
        Me.cboAppendPrimaryFile.Size = New System.Drawing.Size(198, 21)
        Me.cboAppendPrimaryFile.TabIndex = 63
        '
        'Chlb_SelectWorkSheets
        '
        Me.Chlb_SelectWorkSheets.CheckOnClick = True
        Me.Chlb_SelectWorkSheets.FormattingEnabled = True
        Me.Chlb_SelectWorkSheets.Location = New System.Drawing.Point(158, 51)
        Me.Chlb_SelectWorkSheets.Name = "Chlb_SelectWorkSheets"
        Me.Chlb_SelectWorkSheets.Size = New System.Drawing.Size(198, 139)
        Me.Chlb_SelectWorkSheets.TabIndex = 66
        Me.Chlb_SelectWorkSheets.ThreeDCheckBoxes = True
        '
        'lblSecondaryField
        '
        Me.lblSecondaryField.AutoSize = True
        Me.lblSecondaryField.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSecondaryField.Location = New System.Drawing.Point(8, 51)
        Me.lblSecondaryField.Name = "lblSecondaryField"
        Me.lblSecondaryField.Size = New System.Drawing.Size(130, 13)
        Me.lblSecondaryField.TabIndex = 65
        Me.lblSecondaryField.Text = "Select other Worksheets :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(39, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 13)
        Me.Label1.TabIndex = 67
        Me.Label1.Text = "Select Primary File :"
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(158, 194)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 68
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rb_SelectCellRngToReadColumn)
        Me.GroupBox1.Controls.Add(Me.Rb_RemoveTopXRows)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 242)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(373, 49)
        Me.GroupBox1.TabIndex = 69
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Options :"
        '
        'Rb_SelectCellRngToReadColumn
        '
        Me.Rb_SelectCellRngToReadColumn.AutoSize = True
        Me.Rb_SelectCellRngToReadColumn.Location = New System.Drawing.Point(195, 21)
        Me.Rb_SelectCellRngToReadColumn.Name = "Rb_SelectCellRngToReadColumn"
        Me.Rb_SelectCellRngToReadColumn.Size = New System.Drawing.Size(121, 17)
        Me.Rb_SelectCellRngToReadColumn.TabIndex = 1
        Me.Rb_SelectCellRngToReadColumn.Text = "Ignore Top 'X' Rows"
        Me.Rb_SelectCellRngToReadColumn.UseVisualStyleBackColor = True
        '
        'Rb_RemoveTopXRows
        '
        Me.Rb_RemoveTopXRows.AutoSize = True
        Me.Rb_RemoveTopXRows.Checked = True
        Me.Rb_RemoveTopXRows.Location = New System.Drawing.Point(44, 21)
        Me.Rb_RemoveTopXRows.Name = "Rb_RemoveTopXRows"
        Me.Rb_RemoveTopXRows.Size = New System.Drawing.Size(131, 17)
        Me.Rb_RemoveTopXRows.TabIndex = 0
        Me.Rb_RemoveTopXRows.TabStop = True
        Me.Rb_RemoveTopXRows.Text = "Remove Top 'X' Rows"
        Me.Rb_RemoveTopXRows.UseVisualStyleBackColor = True
        '
        'Lbl_Name
        '
        Me.Lbl_Name.AutoSize = True
        Me.Lbl_Name.Location = New System.Drawing.Point(98, 303)
        Me.Lbl_Name.Name = "Lbl_Name"
        Me.Lbl_Name.Size = New System.Drawing.Size(94, 13)
        Me.Lbl_Name.TabIndex = 70
        Me.Lbl_Name.Text = "Number Of Rows :"
        '
        'Txt_EnterValue
        '
        Me.Txt_EnterValue.Location = New System.Drawing.Point(200, 300)
        Me.Txt_EnterValue.Name = "Txt_EnterValue"
        Me.Txt_EnterValue.Size = New System.Drawing.Size(56, 20)
        Me.Txt_EnterValue.TabIndex = 71
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(310, 326)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 72
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Ok
        '
        Me.Btn_Ok.Location = New System.Drawing.Point(229, 326)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Ok.TabIndex = 73
        Me.Btn_Ok.Text = "OK"
        Me.Btn_Ok.UseVisualStyleBackColor = True
        '
        'Chk_RemoveSpecialCharacters
        '
        Me.Chk_RemoveSpecialCharacters.AutoSize = True
        Me.Chk_RemoveSpecialCharacters.Location = New System.Drawing.Point(13, 218)
        Me.Chk_RemoveSpecialCharacters.Name = "Chk_RemoveSpecialCharacters"
        Me.Chk_RemoveSpecialCharacters.Size = New System.Drawing.Size(265, 17)
        Me.Chk_RemoveSpecialCharacters.TabIndex = 74
        Me.Chk_RemoveSpecialCharacters.Text = "Remove Special Characters From Selected Sheets"
        Me.Chk_RemoveSpecialCharacters.UseVisualStyleBackColor = True
        '
        'Frm_AppendFiles_NewLogic
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(399, 351)
        Me.Controls.Add(Me.Chk_RemoveSpecialCharacters)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Txt_EnterValue)
        Me.Controls.Add(Me.Lbl_Name)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Chk_SelectAll)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboAppendPrimaryFile)
        Me.Controls.Add(Me.Chlb_SelectWorkSheets)
        Me.Controls.Add(Me.lblSecondaryField)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_AppendFiles_NewLogic"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Append Files - Harmonise/Select No. Of Rows"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboAppendPrimaryFile As System.Windows.Forms.ComboBox
    Friend WithEvents Chlb_SelectWorkSheets As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblSecondaryField As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_SelectCellRngToReadColumn As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_RemoveTopXRows As System.Windows.Forms.RadioButton
    Friend WithEvents Lbl_Name As System.Windows.Forms.Label
    Friend WithEvents Txt_EnterValue As System.Windows.Forms.TextBox
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Ok As System.Windows.Forms.Button
    Friend WithEvents Chk_RemoveSpecialCharacters As System.Windows.Forms.CheckBox
End Class
