<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_MoveNegativeSign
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_MoveNegativeSign))
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Txt_EndingRange = New System.Windows.Forms.TextBox()
        Me.Txt_StartingRange = New System.Windows.Forms.TextBox()
        Me.Grp_SelectFlds = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectFlds = New System.Windows.Forms.CheckedListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Grp_SelectedRange = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Rb_SelectedRange = New System.Windows.Forms.RadioButton()
        Me.Rb_SelectedFields = New System.Windows.Forms.RadioButton()
        Me.Grp_SelectCurrencyType = New System.Windows.Forms.GroupBox()
        Me.Grp_SelectFlds.SuspendLayout()
        Me.Grp_SelectedRange.SuspendLayout()
        Me.Grp_SelectCurrencyType.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(226, 293)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(65, 23)
        Me.Btn_OK.TabIndex = 117
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(7, 293)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Help.TabIndex = 120
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(78, 293)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(65, 23)
        Me.Btn_QuickTip.TabIndex = 121
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(18, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 102
        Me.Label4.Text = "STEP 2:"
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(76, 205)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 1
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(18, 37)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 103
        Me.Label6.Text = "STEP 2:"
        '
        'Txt_EndingRange
        '
        Me.Txt_EndingRange.Enabled = False
        Me.Txt_EndingRange.Location = New System.Drawing.Point(185, 108)
        Me.Txt_EndingRange.Name = "Txt_EndingRange"
        Me.Txt_EndingRange.Size = New System.Drawing.Size(100, 20)
        Me.Txt_EndingRange.TabIndex = 7
        '
        'Txt_StartingRange
        '
        Me.Txt_StartingRange.Enabled = False
        Me.Txt_StartingRange.Location = New System.Drawing.Point(185, 58)
        Me.Txt_StartingRange.Name = "Txt_StartingRange"
        Me.Txt_StartingRange.Size = New System.Drawing.Size(100, 20)
        Me.Txt_StartingRange.TabIndex = 6
        '
        'Grp_SelectFlds
        '
        Me.Grp_SelectFlds.Controls.Add(Me.Label4)
        Me.Grp_SelectFlds.Controls.Add(Me.Chk_SelectAll)
        Me.Grp_SelectFlds.Controls.Add(Me.Chk_SelectFlds)
        Me.Grp_SelectFlds.Location = New System.Drawing.Point(7, 58)
        Me.Grp_SelectFlds.Name = "Grp_SelectFlds"
        Me.Grp_SelectFlds.Size = New System.Drawing.Size(355, 229)
        Me.Grp_SelectFlds.TabIndex = 116
        Me.Grp_SelectFlds.TabStop = False
        Me.Grp_SelectFlds.Text = "Select Fields :"
        '
        'Chk_SelectFlds
        '
        Me.Chk_SelectFlds.CheckOnClick = True
        Me.Chk_SelectFlds.FormattingEnabled = True
        Me.Chk_SelectFlds.Location = New System.Drawing.Point(76, 30)
        Me.Chk_SelectFlds.Name = "Chk_SelectFlds"
        Me.Chk_SelectFlds.Size = New System.Drawing.Size(230, 169)
        Me.Chk_SelectFlds.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(76, 108)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Ending Range :"
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(297, 293)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Cancel.TabIndex = 119
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Grp_SelectedRange
        '
        Me.Grp_SelectedRange.Controls.Add(Me.Label6)
        Me.Grp_SelectedRange.Controls.Add(Me.Txt_EndingRange)
        Me.Grp_SelectedRange.Controls.Add(Me.Txt_StartingRange)
        Me.Grp_SelectedRange.Controls.Add(Me.Label2)
        Me.Grp_SelectedRange.Controls.Add(Me.Label1)
        Me.Grp_SelectedRange.Location = New System.Drawing.Point(7, 58)
        Me.Grp_SelectedRange.Name = "Grp_SelectedRange"
        Me.Grp_SelectedRange.Size = New System.Drawing.Size(355, 229)
        Me.Grp_SelectedRange.TabIndex = 118
        Me.Grp_SelectedRange.TabStop = False
        Me.Grp_SelectedRange.Text = "Selected Range :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(73, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Starting Range :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(18, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 103
        Me.Label5.Text = "STEP 1:"
        '
        'Rb_SelectedRange
        '
        Me.Rb_SelectedRange.AutoSize = True
        Me.Rb_SelectedRange.Location = New System.Drawing.Point(217, 20)
        Me.Rb_SelectedRange.Name = "Rb_SelectedRange"
        Me.Rb_SelectedRange.Size = New System.Drawing.Size(102, 17)
        Me.Rb_SelectedRange.TabIndex = 1
        Me.Rb_SelectedRange.Text = "Selected Range"
        Me.Rb_SelectedRange.UseVisualStyleBackColor = True
        '
        'Rb_SelectedFields
        '
        Me.Rb_SelectedFields.AutoSize = True
        Me.Rb_SelectedFields.Checked = True
        Me.Rb_SelectedFields.Location = New System.Drawing.Point(78, 20)
        Me.Rb_SelectedFields.Name = "Rb_SelectedFields"
        Me.Rb_SelectedFields.Size = New System.Drawing.Size(85, 17)
        Me.Rb_SelectedFields.TabIndex = 0
        Me.Rb_SelectedFields.TabStop = True
        Me.Rb_SelectedFields.Text = "Select Fields"
        Me.Rb_SelectedFields.UseVisualStyleBackColor = True
        '
        'Grp_SelectCurrencyType
        '
        Me.Grp_SelectCurrencyType.Controls.Add(Me.Label5)
        Me.Grp_SelectCurrencyType.Controls.Add(Me.Rb_SelectedRange)
        Me.Grp_SelectCurrencyType.Controls.Add(Me.Rb_SelectedFields)
        Me.Grp_SelectCurrencyType.Location = New System.Drawing.Point(7, 5)
        Me.Grp_SelectCurrencyType.Name = "Grp_SelectCurrencyType"
        Me.Grp_SelectCurrencyType.Size = New System.Drawing.Size(355, 45)
        Me.Grp_SelectCurrencyType.TabIndex = 115
        Me.Grp_SelectCurrencyType.TabStop = False
        Me.Grp_SelectCurrencyType.Text = "Select Option :"
        '
        'Frm_MoveNegativeSign
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(369, 321)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Grp_SelectCurrencyType)
        Me.Controls.Add(Me.Grp_SelectFlds)
        Me.Controls.Add(Me.Grp_SelectedRange)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_MoveNegativeSign"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Move (-) Sign To Front"
        Me.Grp_SelectFlds.ResumeLayout(False)
        Me.Grp_SelectFlds.PerformLayout()
        Me.Grp_SelectedRange.ResumeLayout(False)
        Me.Grp_SelectedRange.PerformLayout()
        Me.Grp_SelectCurrencyType.ResumeLayout(False)
        Me.Grp_SelectCurrencyType.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Txt_EndingRange As System.Windows.Forms.TextBox
    Friend WithEvents Txt_StartingRange As System.Windows.Forms.TextBox
    Friend WithEvents Grp_SelectFlds As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SelectFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Grp_SelectedRange As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Rb_SelectedRange As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SelectedFields As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_SelectCurrencyType As System.Windows.Forms.GroupBox
End Class
