<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_RoundOff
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_RoundOff))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Grp_AddColumnIn = New System.Windows.Forms.GroupBox()
        Me.Rb_LastColumn = New System.Windows.Forms.RadioButton()
        Me.Rb_Next2TheColumn = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Rb_ExistingColumn = New System.Windows.Forms.RadioButton()
        Me.Rb_NewColumn = New System.Windows.Forms.RadioButton()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Cbo_NumericFld = New System.Windows.Forms.CheckedListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Txt_DecimalPlace = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Rb_RoundOdd = New System.Windows.Forms.RadioButton()
        Me.Rb_RoundEven = New System.Windows.Forms.RadioButton()
        Me.Rb_RoundDown = New System.Windows.Forms.RadioButton()
        Me.Rb_RoundUp = New System.Windows.Forms.RadioButton()
        Me.Rb_Round = New System.Windows.Forms.RadioButton()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout
        Me.Grp_AddColumnIn.SuspendLayout
        Me.GroupBox3.SuspendLayout
        Me.GroupBox1.SuspendLayout
        Me.SuspendLayout
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Grp_AddColumnIn)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.Chk_SelectAll)
        Me.GroupBox2.Controls.Add(Me.Cbo_NumericFld)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Txt_DecimalPlace)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(378, 387)
        Me.GroupBox2.TabIndex = 92
        Me.GroupBox2.TabStop = false
        Me.GroupBox2.Text = "Input :"
        '
        'Grp_AddColumnIn
        '
        Me.Grp_AddColumnIn.Controls.Add(Me.Rb_LastColumn)
        Me.Grp_AddColumnIn.Controls.Add(Me.Rb_Next2TheColumn)
        Me.Grp_AddColumnIn.Location = New System.Drawing.Point(8, 347)
        Me.Grp_AddColumnIn.Name = "Grp_AddColumnIn"
        Me.Grp_AddColumnIn.Size = New System.Drawing.Size(363, 35)
        Me.Grp_AddColumnIn.TabIndex = 103
        Me.Grp_AddColumnIn.TabStop = false
        Me.Grp_AddColumnIn.Text = "Add Column In :"
        '
        'Rb_LastColumn
        '
        Me.Rb_LastColumn.AutoSize = true
        Me.Rb_LastColumn.Location = New System.Drawing.Point(186, 12)
        Me.Rb_LastColumn.Name = "Rb_LastColumn"
        Me.Rb_LastColumn.Size = New System.Drawing.Size(45, 17)
        Me.Rb_LastColumn.TabIndex = 1
        Me.Rb_LastColumn.Text = "Last"
        Me.Rb_LastColumn.UseVisualStyleBackColor = true
        '
        'Rb_Next2TheColumn
        '
        Me.Rb_Next2TheColumn.AutoSize = true
        Me.Rb_Next2TheColumn.Checked = true
        Me.Rb_Next2TheColumn.Location = New System.Drawing.Point(97, 12)
        Me.Rb_Next2TheColumn.Name = "Rb_Next2TheColumn"
        Me.Rb_Next2TheColumn.Size = New System.Drawing.Size(47, 17)
        Me.Rb_Next2TheColumn.TabIndex = 0
        Me.Rb_Next2TheColumn.TabStop = true
        Me.Rb_Next2TheColumn.Text = "Next"
        Me.Rb_Next2TheColumn.UseVisualStyleBackColor = true
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Rb_ExistingColumn)
        Me.GroupBox3.Controls.Add(Me.Rb_NewColumn)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 306)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(363, 35)
        Me.GroupBox3.TabIndex = 102
        Me.GroupBox3.TabStop = false
        Me.GroupBox3.Text = "Displays In :"
        '
        'Rb_ExistingColumn
        '
        Me.Rb_ExistingColumn.AutoSize = true
        Me.Rb_ExistingColumn.Location = New System.Drawing.Point(186, 12)
        Me.Rb_ExistingColumn.Name = "Rb_ExistingColumn"
        Me.Rb_ExistingColumn.Size = New System.Drawing.Size(99, 17)
        Me.Rb_ExistingColumn.TabIndex = 1
        Me.Rb_ExistingColumn.Text = "Existing Column"
        Me.Rb_ExistingColumn.UseVisualStyleBackColor = true
        '
        'Rb_NewColumn
        '
        Me.Rb_NewColumn.AutoSize = True
        Me.Rb_NewColumn.Checked = True
        Me.Rb_NewColumn.Location = New System.Drawing.Point(74, 12)
        Me.Rb_NewColumn.Name = "Rb_NewColumn"
        Me.Rb_NewColumn.Size = New System.Drawing.Size(85, 17)
        Me.Rb_NewColumn.TabIndex = 0
        Me.Rb_NewColumn.TabStop = True
        Me.Rb_NewColumn.Text = "New Column"
        Me.Rb_NewColumn.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = true
        Me.Chk_SelectAll.Location = New System.Drawing.Point(82, 170)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 101
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = true
        '
        'Cbo_NumericFld
        '
        Me.Cbo_NumericFld.CheckOnClick = true
        Me.Cbo_NumericFld.FormattingEnabled = true
        Me.Cbo_NumericFld.Location = New System.Drawing.Point(82, 40)
        Me.Cbo_NumericFld.Name = "Cbo_NumericFld"
        Me.Cbo_NumericFld.Size = New System.Drawing.Size(225, 124)
        Me.Cbo_NumericFld.TabIndex = 100
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(22, 199)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 98
        Me.Label3.Text = "STEP 2:"
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(22, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 99
        Me.Label4.Text = "STEP 1:"
        '
        'Txt_DecimalPlace
        '
        Me.Txt_DecimalPlace.Location = New System.Drawing.Point(194, 197)
        Me.Txt_DecimalPlace.Name = "Txt_DecimalPlace"
        Me.Txt_DecimalPlace.Size = New System.Drawing.Size(76, 20)
        Me.Txt_DecimalPlace.TabIndex = 97
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Location = New System.Drawing.Point(79, 199)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(109, 13)
        Me.Label2.TabIndex = 95
        Me.Label2.Text = "Enter Decimal Place :"
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Location = New System.Drawing.Point(79, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 13)
        Me.Label1.TabIndex = 94
        Me.Label1.Text = "Select Numeric Field :"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Rb_RoundOdd)
        Me.GroupBox1.Controls.Add(Me.Rb_RoundEven)
        Me.GroupBox1.Controls.Add(Me.Rb_RoundDown)
        Me.GroupBox1.Controls.Add(Me.Rb_RoundUp)
        Me.GroupBox1.Controls.Add(Me.Rb_Round)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 228)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(363, 72)
        Me.GroupBox1.TabIndex = 93
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "Display Options :"
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(14, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 97
        Me.Label8.Text = "STEP 3:"
        '
        'Rb_RoundOdd
        '
        Me.Rb_RoundOdd.AutoSize = true
        Me.Rb_RoundOdd.Location = New System.Drawing.Point(74, 50)
        Me.Rb_RoundOdd.Name = "Rb_RoundOdd"
        Me.Rb_RoundOdd.Size = New System.Drawing.Size(80, 17)
        Me.Rb_RoundOdd.TabIndex = 4
        Me.Rb_RoundOdd.TabStop = true
        Me.Rb_RoundOdd.Text = "Round Odd"
        Me.Rb_RoundOdd.UseVisualStyleBackColor = true
        '
        'Rb_RoundEven
        '
        Me.Rb_RoundEven.AutoSize = true
        Me.Rb_RoundEven.Location = New System.Drawing.Point(171, 50)
        Me.Rb_RoundEven.Name = "Rb_RoundEven"
        Me.Rb_RoundEven.Size = New System.Drawing.Size(85, 17)
        Me.Rb_RoundEven.TabIndex = 3
        Me.Rb_RoundEven.TabStop = true
        Me.Rb_RoundEven.Text = "Round Even"
        Me.Rb_RoundEven.UseVisualStyleBackColor = true
        '
        'Rb_RoundDown
        '
        Me.Rb_RoundDown.AutoSize = true
        Me.Rb_RoundDown.Location = New System.Drawing.Point(270, 23)
        Me.Rb_RoundDown.Name = "Rb_RoundDown"
        Me.Rb_RoundDown.Size = New System.Drawing.Size(88, 17)
        Me.Rb_RoundDown.TabIndex = 2
        Me.Rb_RoundDown.Text = "Round Down"
        Me.Rb_RoundDown.UseVisualStyleBackColor = true
        '
        'Rb_RoundUp
        '
        Me.Rb_RoundUp.AutoSize = true
        Me.Rb_RoundUp.Location = New System.Drawing.Point(171, 23)
        Me.Rb_RoundUp.Name = "Rb_RoundUp"
        Me.Rb_RoundUp.Size = New System.Drawing.Size(74, 17)
        Me.Rb_RoundUp.TabIndex = 1
        Me.Rb_RoundUp.Text = "Round Up"
        Me.Rb_RoundUp.UseVisualStyleBackColor = true
        '
        'Rb_Round
        '
        Me.Rb_Round.AutoSize = true
        Me.Rb_Round.Checked = true
        Me.Rb_Round.Location = New System.Drawing.Point(74, 23)
        Me.Rb_Round.Name = "Rb_Round"
        Me.Rb_Round.Size = New System.Drawing.Size(57, 17)
        Me.Rb_Round.TabIndex = 0
        Me.Rb_Round.TabStop = true
        Me.Rb_Round.Text = "Round"
        Me.Rb_Round.UseVisualStyleBackColor = true
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(74, 400)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(65, 23)
        Me.Btn_QuickTip.TabIndex = 94
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = true
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(3, 400)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Help.TabIndex = 93
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = true
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(316, 400)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Cancel.TabIndex = 96
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = true
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(245, 400)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(65, 23)
        Me.Btn_OK.TabIndex = 95
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = true
        '
        'Frm_RoundOff
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 426)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "Frm_RoundOff"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Round (Without Formula)"
        Me.GroupBox2.ResumeLayout(false)
        Me.GroupBox2.PerformLayout
        Me.Grp_AddColumnIn.ResumeLayout(false)
        Me.Grp_AddColumnIn.PerformLayout
        Me.GroupBox3.ResumeLayout(false)
        Me.GroupBox3.PerformLayout
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox1.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Txt_DecimalPlace As System.Windows.Forms.TextBox
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Rb_RoundDown As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_RoundUp As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Round As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_RoundOdd As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_RoundEven As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Cbo_NumericFld As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExistingColumn As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_NewColumn As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_AddColumnIn As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Next2TheColumn As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_LastColumn As System.Windows.Forms.RadioButton
End Class
