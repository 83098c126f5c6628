<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_ChangeSignOfValues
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ChangeSignOfValues))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Rb_ChangeNegativeToZero = New System.Windows.Forms.RadioButton()
        Me.Rb_ReverseSignofallvalues = New System.Windows.Forms.RadioButton()
        Me.Rb_PositiveToNegative = New System.Windows.Forms.RadioButton()
        Me.Rb_NegativeToPositive = New System.Windows.Forms.RadioButton()
        Me.Rb_FixTrailingNegativeSigns = New System.Windows.Forms.RadioButton()
        Me.Grp_SelectNumericFlds = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectFlds = New System.Windows.Forms.CheckedListBox()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Grp_SelectedRange = New System.Windows.Forms.GroupBox()
        Me.Txt_EndingRange = New System.Windows.Forms.TextBox()
        Me.Txt_StartingRange = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Rb_SelectedFlds = New System.Windows.Forms.RadioButton()
        Me.Rb_SelectedRange = New System.Windows.Forms.RadioButton()
        Me.Grp_SelectCurrencyType = New System.Windows.Forms.GroupBox()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Grp_SelectNumericFlds.SuspendLayout()
        Me.Grp_SelectedRange.SuspendLayout()
        Me.Grp_SelectCurrencyType.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.Controls.Add(Me.Grp_SelectNumericFlds)
        Me.GroupBox2.Controls.Add(Me.Grp_SelectedRange)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 58)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(378, 335)
        Me.GroupBox2.TabIndex = 91
        Me.GroupBox2.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Rb_ChangeNegativeToZero)
        Me.GroupBox1.Controls.Add(Me.Rb_ReverseSignofallvalues)
        Me.GroupBox1.Controls.Add(Me.Rb_PositiveToNegative)
        Me.GroupBox1.Controls.Add(Me.Rb_NegativeToPositive)
        Me.GroupBox1.Controls.Add(Me.Rb_FixTrailingNegativeSigns)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 216)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(363, 115)
        Me.GroupBox1.TabIndex = 93
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Display Options :"
        '
        'Rb_ChangeNegativeToZero
        '
        Me.Rb_ChangeNegativeToZero.AutoSize = True
        Me.Rb_ChangeNegativeToZero.Location = New System.Drawing.Point(193, 64)
        Me.Rb_ChangeNegativeToZero.Name = "Rb_ChangeNegativeToZero"
        Me.Rb_ChangeNegativeToZero.Size = New System.Drawing.Size(149, 17)
        Me.Rb_ChangeNegativeToZero.TabIndex = 4
        Me.Rb_ChangeNegativeToZero.Text = "All negative values to zero"
        Me.Rb_ChangeNegativeToZero.UseVisualStyleBackColor = True
        '
        'Rb_ReverseSignofallvalues
        '
        Me.Rb_ReverseSignofallvalues.AutoSize = True
        Me.Rb_ReverseSignofallvalues.Location = New System.Drawing.Point(193, 38)
        Me.Rb_ReverseSignofallvalues.Name = "Rb_ReverseSignofallvalues"
        Me.Rb_ReverseSignofallvalues.Size = New System.Drawing.Size(164, 17)
        Me.Rb_ReverseSignofallvalues.TabIndex = 3
        Me.Rb_ReverseSignofallvalues.Text = "Reverse the sign of all values"
        Me.Rb_ReverseSignofallvalues.UseVisualStyleBackColor = True
        '
        'Rb_PositiveToNegative
        '
        Me.Rb_PositiveToNegative.AutoSize = True
        Me.Rb_PositiveToNegative.Location = New System.Drawing.Point(16, 91)
        Me.Rb_PositiveToNegative.Name = "Rb_PositiveToNegative"
        Me.Rb_PositiveToNegative.Size = New System.Drawing.Size(165, 17)
        Me.Rb_PositiveToNegative.TabIndex = 2
        Me.Rb_PositiveToNegative.Text = "All positive values to negative"
        Me.Rb_PositiveToNegative.UseVisualStyleBackColor = True
        '
        'Rb_NegativeToPositive
        '
        Me.Rb_NegativeToPositive.AutoSize = True
        Me.Rb_NegativeToPositive.Location = New System.Drawing.Point(16, 64)
        Me.Rb_NegativeToPositive.Name = "Rb_NegativeToPositive"
        Me.Rb_NegativeToPositive.Size = New System.Drawing.Size(165, 17)
        Me.Rb_NegativeToPositive.TabIndex = 1
        Me.Rb_NegativeToPositive.Text = "All negative values to positive"
        Me.Rb_NegativeToPositive.UseVisualStyleBackColor = True
        '
        'Rb_FixTrailingNegativeSigns
        '
        Me.Rb_FixTrailingNegativeSigns.AutoSize = True
        Me.Rb_FixTrailingNegativeSigns.Checked = True
        Me.Rb_FixTrailingNegativeSigns.Location = New System.Drawing.Point(16, 38)
        Me.Rb_FixTrailingNegativeSigns.Name = "Rb_FixTrailingNegativeSigns"
        Me.Rb_FixTrailingNegativeSigns.Size = New System.Drawing.Size(130, 17)
        Me.Rb_FixTrailingNegativeSigns.TabIndex = 0
        Me.Rb_FixTrailingNegativeSigns.TabStop = True
        Me.Rb_FixTrailingNegativeSigns.Text = "Trailing negative signs"
        Me.Rb_FixTrailingNegativeSigns.UseVisualStyleBackColor = True
        '
        'Grp_SelectNumericFlds
        '
        Me.Grp_SelectNumericFlds.Controls.Add(Me.Label5)
        Me.Grp_SelectNumericFlds.Controls.Add(Me.Chk_SelectFlds)
        Me.Grp_SelectNumericFlds.Controls.Add(Me.Chk_SelectAll)
        Me.Grp_SelectNumericFlds.Location = New System.Drawing.Point(8, 15)
        Me.Grp_SelectNumericFlds.Name = "Grp_SelectNumericFlds"
        Me.Grp_SelectNumericFlds.Size = New System.Drawing.Size(363, 195)
        Me.Grp_SelectNumericFlds.TabIndex = 82
        Me.Grp_SelectNumericFlds.TabStop = False
        Me.Grp_SelectNumericFlds.Text = "Select Numeric Fields :"
        '
        'Chk_SelectFlds
        '
        Me.Chk_SelectFlds.CheckOnClick = True
        Me.Chk_SelectFlds.FormattingEnabled = True
        Me.Chk_SelectFlds.Location = New System.Drawing.Point(75, 26)
        Me.Chk_SelectFlds.Name = "Chk_SelectFlds"
        Me.Chk_SelectFlds.Size = New System.Drawing.Size(233, 139)
        Me.Chk_SelectFlds.TabIndex = 55
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(75, 171)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 56
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Grp_SelectedRange
        '
        Me.Grp_SelectedRange.Controls.Add(Me.Label3)
        Me.Grp_SelectedRange.Controls.Add(Me.Txt_EndingRange)
        Me.Grp_SelectedRange.Controls.Add(Me.Txt_StartingRange)
        Me.Grp_SelectedRange.Controls.Add(Me.Label2)
        Me.Grp_SelectedRange.Controls.Add(Me.Label1)
        Me.Grp_SelectedRange.Location = New System.Drawing.Point(8, 14)
        Me.Grp_SelectedRange.Name = "Grp_SelectedRange"
        Me.Grp_SelectedRange.Size = New System.Drawing.Size(363, 195)
        Me.Grp_SelectedRange.TabIndex = 83
        Me.Grp_SelectedRange.TabStop = False
        Me.Grp_SelectedRange.Text = "Selected Range :"
        '
        'Txt_EndingRange
        '
        Me.Txt_EndingRange.Location = New System.Drawing.Point(179, 88)
        Me.Txt_EndingRange.Name = "Txt_EndingRange"
        Me.Txt_EndingRange.Size = New System.Drawing.Size(100, 20)
        Me.Txt_EndingRange.TabIndex = 3
        '
        'Txt_StartingRange
        '
        Me.Txt_StartingRange.Location = New System.Drawing.Point(179, 38)
        Me.Txt_StartingRange.Name = "Txt_StartingRange"
        Me.Txt_StartingRange.Size = New System.Drawing.Size(100, 20)
        Me.Txt_StartingRange.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(70, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Ending Range :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(67, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Starting Range :"
        '
        'Rb_SelectedFlds
        '
        Me.Rb_SelectedFlds.AutoSize = True
        Me.Rb_SelectedFlds.Checked = True
        Me.Rb_SelectedFlds.Location = New System.Drawing.Point(72, 18)
        Me.Rb_SelectedFlds.Name = "Rb_SelectedFlds"
        Me.Rb_SelectedFlds.Size = New System.Drawing.Size(85, 17)
        Me.Rb_SelectedFlds.TabIndex = 0
        Me.Rb_SelectedFlds.TabStop = True
        Me.Rb_SelectedFlds.Text = "Select Fields"
        Me.Rb_SelectedFlds.UseVisualStyleBackColor = True
        '
        'Rb_SelectedRange
        '
        Me.Rb_SelectedRange.AutoSize = True
        Me.Rb_SelectedRange.Location = New System.Drawing.Point(193, 18)
        Me.Rb_SelectedRange.Name = "Rb_SelectedRange"
        Me.Rb_SelectedRange.Size = New System.Drawing.Size(102, 17)
        Me.Rb_SelectedRange.TabIndex = 1
        Me.Rb_SelectedRange.Text = "Selected Range"
        Me.Rb_SelectedRange.UseVisualStyleBackColor = True
        '
        'Grp_SelectCurrencyType
        '
        Me.Grp_SelectCurrencyType.Controls.Add(Me.Label4)
        Me.Grp_SelectCurrencyType.Controls.Add(Me.Rb_SelectedFlds)
        Me.Grp_SelectCurrencyType.Controls.Add(Me.Rb_SelectedRange)
        Me.Grp_SelectCurrencyType.Location = New System.Drawing.Point(5, 7)
        Me.Grp_SelectCurrencyType.Name = "Grp_SelectCurrencyType"
        Me.Grp_SelectCurrencyType.Size = New System.Drawing.Size(378, 45)
        Me.Grp_SelectCurrencyType.TabIndex = 92
        Me.Grp_SelectCurrencyType.TabStop = False
        Me.Grp_SelectCurrencyType.Text = "Select Option :"
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(77, 395)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(65, 23)
        Me.Btn_QuickTip.TabIndex = 89
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(5, 395)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Help.TabIndex = 88
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(318, 396)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Cancel.TabIndex = 87
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(247, 395)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(65, 23)
        Me.Btn_OK.TabIndex = 86
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(10, 19)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 93
        Me.Label8.Text = "STEP 3:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(10, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 94
        Me.Label3.Text = "STEP 2:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(18, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 95
        Me.Label4.Text = "STEP 1:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(10, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 95
        Me.Label5.Text = "STEP 2:"
        '
        'Frm_ChangeSignOfValues
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(388, 421)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Grp_SelectCurrencyType)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_ChangeSignOfValues"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Change Sign Of Values"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Grp_SelectNumericFlds.ResumeLayout(False)
        Me.Grp_SelectNumericFlds.PerformLayout()
        Me.Grp_SelectedRange.ResumeLayout(False)
        Me.Grp_SelectedRange.PerformLayout()
        Me.Grp_SelectCurrencyType.ResumeLayout(False)
        Me.Grp_SelectCurrencyType.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_SelectNumericFlds As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SelectFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Grp_SelectedRange As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_SelectedFlds As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SelectedRange As System.Windows.Forms.RadioButton
    Friend WithEvents Txt_EndingRange As System.Windows.Forms.TextBox
    Friend WithEvents Txt_StartingRange As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Grp_SelectCurrencyType As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_NegativeToPositive As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_FixTrailingNegativeSigns As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_PositiveToNegative As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ReverseSignofallvalues As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ChangeNegativeToZero As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
