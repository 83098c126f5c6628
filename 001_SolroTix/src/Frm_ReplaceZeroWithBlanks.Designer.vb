<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_ReplaceZeroWithBlanks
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ReplaceZeroWithBlanks))
        Me.Grp_SelectedFlds = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Chk_SelectFlds = New System.Windows.Forms.CheckedListBox()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_ReplaceZeroWith = New System.Windows.Forms.CheckBox()
        Me.Rb_ZeroWithSpecificValue = New System.Windows.Forms.RadioButton()
        Me.Rb_ZeroWithBlank = New System.Windows.Forms.RadioButton()
        Me.Txt_ZeroValue = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Txt_SpecifiedValue = New System.Windows.Forms.TextBox()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Chk_ReplaceNAWith = New System.Windows.Forms.CheckBox()
        Me.Rb_NAWithSpecificValue = New System.Windows.Forms.RadioButton()
        Me.Rb_NAWithBlank = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Grp_SelectedFlds.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grp_SelectedFlds
        '
        Me.Grp_SelectedFlds.Controls.Add(Me.Label2)
        Me.Grp_SelectedFlds.Controls.Add(Me.Chk_SelectFlds)
        Me.Grp_SelectedFlds.Controls.Add(Me.Chk_SelectAll)
        Me.Grp_SelectedFlds.Location = New System.Drawing.Point(5, 8)
        Me.Grp_SelectedFlds.Name = "Grp_SelectedFlds"
        Me.Grp_SelectedFlds.Size = New System.Drawing.Size(379, 210)
        Me.Grp_SelectedFlds.TabIndex = 96
        Me.Grp_SelectedFlds.TabStop = False
        Me.Grp_SelectedFlds.Text = "Select Fields :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(5, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 61
        Me.Label2.Text = "STEP 1:"
        '
        'Chk_SelectFlds
        '
        Me.Chk_SelectFlds.CheckOnClick = True
        Me.Chk_SelectFlds.FormattingEnabled = True
        Me.Chk_SelectFlds.Location = New System.Drawing.Point(61, 25)
        Me.Chk_SelectFlds.Name = "Chk_SelectFlds"
        Me.Chk_SelectFlds.Size = New System.Drawing.Size(278, 154)
        Me.Chk_SelectFlds.TabIndex = 57
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(61, 186)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 58
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_ReplaceZeroWith)
        Me.GroupBox1.Controls.Add(Me.Rb_ZeroWithSpecificValue)
        Me.GroupBox1.Controls.Add(Me.Rb_ZeroWithBlank)
        Me.GroupBox1.Controls.Add(Me.Txt_ZeroValue)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 14)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(365, 70)
        Me.GroupBox1.TabIndex = 97
        Me.GroupBox1.TabStop = False
        '
        'Chk_ReplaceZeroWith
        '
        Me.Chk_ReplaceZeroWith.AutoSize = True
        Me.Chk_ReplaceZeroWith.Checked = True
        Me.Chk_ReplaceZeroWith.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_ReplaceZeroWith.Location = New System.Drawing.Point(21, 12)
        Me.Chk_ReplaceZeroWith.Name = "Chk_ReplaceZeroWith"
        Me.Chk_ReplaceZeroWith.Size = New System.Drawing.Size(116, 17)
        Me.Chk_ReplaceZeroWith.TabIndex = 107
        Me.Chk_ReplaceZeroWith.Text = "Replace Zero With"
        Me.Chk_ReplaceZeroWith.UseVisualStyleBackColor = True
        '
        'Rb_ZeroWithSpecificValue
        '
        Me.Rb_ZeroWithSpecificValue.AutoSize = True
        Me.Rb_ZeroWithSpecificValue.Location = New System.Drawing.Point(145, 41)
        Me.Rb_ZeroWithSpecificValue.Name = "Rb_ZeroWithSpecificValue"
        Me.Rb_ZeroWithSpecificValue.Size = New System.Drawing.Size(99, 17)
        Me.Rb_ZeroWithSpecificValue.TabIndex = 1
        Me.Rb_ZeroWithSpecificValue.Text = "Specified Value"
        Me.Rb_ZeroWithSpecificValue.UseVisualStyleBackColor = True
        '
        'Rb_ZeroWithBlank
        '
        Me.Rb_ZeroWithBlank.AutoSize = True
        Me.Rb_ZeroWithBlank.Checked = True
        Me.Rb_ZeroWithBlank.Location = New System.Drawing.Point(68, 40)
        Me.Rb_ZeroWithBlank.Name = "Rb_ZeroWithBlank"
        Me.Rb_ZeroWithBlank.Size = New System.Drawing.Size(52, 17)
        Me.Rb_ZeroWithBlank.TabIndex = 0
        Me.Rb_ZeroWithBlank.TabStop = True
        Me.Rb_ZeroWithBlank.Text = "Blank"
        Me.Rb_ZeroWithBlank.UseVisualStyleBackColor = True
        '
        'Txt_ZeroValue
        '
        Me.Txt_ZeroValue.Location = New System.Drawing.Point(259, 39)
        Me.Txt_ZeroValue.Name = "Txt_ZeroValue"
        Me.Txt_ZeroValue.Size = New System.Drawing.Size(100, 20)
        Me.Txt_ZeroValue.TabIndex = 106
        Me.Txt_ZeroValue.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(10, 223)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 60
        Me.Label1.Text = "STEP 2:"
        '
        'Txt_SpecifiedValue
        '
        Me.Txt_SpecifiedValue.Location = New System.Drawing.Point(259, 37)
        Me.Txt_SpecifiedValue.Name = "Txt_SpecifiedValue"
        Me.Txt_SpecifiedValue.Size = New System.Drawing.Size(100, 20)
        Me.Txt_SpecifiedValue.TabIndex = 107
        Me.Txt_SpecifiedValue.Visible = False
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(75, 414)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(65, 23)
        Me.Btn_QuickTip.TabIndex = 99
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(4, 414)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Help.TabIndex = 98
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(319, 414)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Cancel.TabIndex = 101
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(248, 414)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(65, 23)
        Me.Btn_OK.TabIndex = 100
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Chk_ReplaceNAWith)
        Me.GroupBox2.Controls.Add(Me.Rb_NAWithSpecificValue)
        Me.GroupBox2.Controls.Add(Me.Txt_SpecifiedValue)
        Me.GroupBox2.Controls.Add(Me.Rb_NAWithBlank)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 91)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(365, 70)
        Me.GroupBox2.TabIndex = 108
        Me.GroupBox2.TabStop = False
        '
        'Chk_ReplaceNAWith
        '
        Me.Chk_ReplaceNAWith.AutoSize = True
        Me.Chk_ReplaceNAWith.Checked = True
        Me.Chk_ReplaceNAWith.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_ReplaceNAWith.Location = New System.Drawing.Point(21, 12)
        Me.Chk_ReplaceNAWith.Name = "Chk_ReplaceNAWith"
        Me.Chk_ReplaceNAWith.Size = New System.Drawing.Size(121, 17)
        Me.Chk_ReplaceNAWith.TabIndex = 108
        Me.Chk_ReplaceNAWith.Text = "Replace #N/A With"
        Me.Chk_ReplaceNAWith.UseVisualStyleBackColor = True
        '
        'Rb_NAWithSpecificValue
        '
        Me.Rb_NAWithSpecificValue.AutoSize = True
        Me.Rb_NAWithSpecificValue.Location = New System.Drawing.Point(145, 40)
        Me.Rb_NAWithSpecificValue.Name = "Rb_NAWithSpecificValue"
        Me.Rb_NAWithSpecificValue.Size = New System.Drawing.Size(99, 17)
        Me.Rb_NAWithSpecificValue.TabIndex = 1
        Me.Rb_NAWithSpecificValue.Text = "Specified Value"
        Me.Rb_NAWithSpecificValue.UseVisualStyleBackColor = True
        '
        'Rb_NAWithBlank
        '
        Me.Rb_NAWithBlank.AutoSize = True
        Me.Rb_NAWithBlank.Checked = True
        Me.Rb_NAWithBlank.Location = New System.Drawing.Point(68, 40)
        Me.Rb_NAWithBlank.Name = "Rb_NAWithBlank"
        Me.Rb_NAWithBlank.Size = New System.Drawing.Size(52, 17)
        Me.Rb_NAWithBlank.TabIndex = 0
        Me.Rb_NAWithBlank.TabStop = True
        Me.Rb_NAWithBlank.Text = "Blank"
        Me.Rb_NAWithBlank.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.GroupBox1)
        Me.GroupBox3.Controls.Add(Me.GroupBox2)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 239)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(379, 170)
        Me.GroupBox3.TabIndex = 109
        Me.GroupBox3.TabStop = False
        '
        'Frm_ReplaceZeroWithBlanks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(389, 441)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Grp_SelectedFlds)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_ReplaceZeroWithBlanks"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Replace 0 OR #N/A"
        Me.Grp_SelectedFlds.ResumeLayout(False)
        Me.Grp_SelectedFlds.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Grp_SelectedFlds As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SelectFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Txt_SpecifiedValue As System.Windows.Forms.TextBox
    Friend WithEvents Txt_ZeroValue As System.Windows.Forms.TextBox
    Friend WithEvents Rb_ZeroWithSpecificValue As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ZeroWithBlank As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_NAWithSpecificValue As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_NAWithBlank As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Chk_ReplaceZeroWith As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ReplaceNAWith As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
End Class
