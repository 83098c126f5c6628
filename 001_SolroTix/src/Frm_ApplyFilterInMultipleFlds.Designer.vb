<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_ApplyFilterInMultipleFlds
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ApplyFilterInMultipleFlds))
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_SelectFlds = New System.Windows.Forms.CheckedListBox()
        Me.Grp_SelectCurrencyType = New System.Windows.Forms.GroupBox()
        Me.Rb_NumericFields = New System.Windows.Forms.RadioButton()
        Me.Rb_CharacterFlds = New System.Windows.Forms.RadioButton()
        Me.Rb_DateFields = New System.Windows.Forms.RadioButton()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Grp_SelectedFlds = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Chk_Other = New System.Windows.Forms.CheckBox()
        Me.Chk_Split = New System.Windows.Forms.CheckBox()
        Me.Chk_Blank = New System.Windows.Forms.CheckBox()
        Me.Chk_Zero = New System.Windows.Forms.CheckBox()
        Me.Lst_EnteredText = New System.Windows.Forms.RichTextBox()
        Me.Grp_SelectCurrencyType.SuspendLayout()
        Me.Grp_SelectedFlds.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(79, 181)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 58
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_SelectFlds
        '
        Me.Chk_SelectFlds.CheckOnClick = True
        Me.Chk_SelectFlds.FormattingEnabled = True
        Me.Chk_SelectFlds.Location = New System.Drawing.Point(79, 21)
        Me.Chk_SelectFlds.Name = "Chk_SelectFlds"
        Me.Chk_SelectFlds.Size = New System.Drawing.Size(247, 154)
        Me.Chk_SelectFlds.TabIndex = 57
        '
        'Grp_SelectCurrencyType
        '
        Me.Grp_SelectCurrencyType.Controls.Add(Me.Rb_NumericFields)
        Me.Grp_SelectCurrencyType.Controls.Add(Me.Rb_CharacterFlds)
        Me.Grp_SelectCurrencyType.Controls.Add(Me.Rb_DateFields)
        Me.Grp_SelectCurrencyType.Location = New System.Drawing.Point(5, 5)
        Me.Grp_SelectCurrencyType.Name = "Grp_SelectCurrencyType"
        Me.Grp_SelectCurrencyType.Size = New System.Drawing.Size(365, 50)
        Me.Grp_SelectCurrencyType.TabIndex = 102
        Me.Grp_SelectCurrencyType.TabStop = False
        Me.Grp_SelectCurrencyType.Text = "Select Option :"
        '
        'Rb_NumericFields
        '
        Me.Rb_NumericFields.AutoSize = True
        Me.Rb_NumericFields.Location = New System.Drawing.Point(252, 22)
        Me.Rb_NumericFields.Name = "Rb_NumericFields"
        Me.Rb_NumericFields.Size = New System.Drawing.Size(89, 17)
        Me.Rb_NumericFields.TabIndex = 2
        Me.Rb_NumericFields.TabStop = True
        Me.Rb_NumericFields.Text = "Numeric Field"
        Me.Rb_NumericFields.UseVisualStyleBackColor = True
        '
        'Rb_CharacterFlds
        '
        Me.Rb_CharacterFlds.AutoSize = True
        Me.Rb_CharacterFlds.Location = New System.Drawing.Point(140, 22)
        Me.Rb_CharacterFlds.Name = "Rb_CharacterFlds"
        Me.Rb_CharacterFlds.Size = New System.Drawing.Size(96, 17)
        Me.Rb_CharacterFlds.TabIndex = 1
        Me.Rb_CharacterFlds.TabStop = True
        Me.Rb_CharacterFlds.Text = "Character Field"
        Me.Rb_CharacterFlds.UseVisualStyleBackColor = True
        '
        'Rb_DateFields
        '
        Me.Rb_DateFields.AutoSize = True
        Me.Rb_DateFields.Location = New System.Drawing.Point(51, 22)
        Me.Rb_DateFields.Name = "Rb_DateFields"
        Me.Rb_DateFields.Size = New System.Drawing.Size(73, 17)
        Me.Rb_DateFields.TabIndex = 0
        Me.Rb_DateFields.TabStop = True
        Me.Rb_DateFields.Text = "Date Field"
        Me.Rb_DateFields.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(76, 410)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(65, 23)
        Me.Btn_QuickTip.TabIndex = 99
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(5, 410)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Help.TabIndex = 98
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(305, 410)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Cancel.TabIndex = 97
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(234, 410)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(65, 23)
        Me.Btn_OK.TabIndex = 96
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(340, 45)
        Me.GroupBox1.TabIndex = 100
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Option :"
        '
        'Grp_SelectedFlds
        '
        Me.Grp_SelectedFlds.Controls.Add(Me.Chk_SelectFlds)
        Me.Grp_SelectedFlds.Controls.Add(Me.Chk_SelectAll)
        Me.Grp_SelectedFlds.Location = New System.Drawing.Point(5, 63)
        Me.Grp_SelectedFlds.Name = "Grp_SelectedFlds"
        Me.Grp_SelectedFlds.Size = New System.Drawing.Size(365, 206)
        Me.Grp_SelectedFlds.TabIndex = 104
        Me.Grp_SelectedFlds.TabStop = False
        Me.Grp_SelectedFlds.Text = "Select Fields :"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Lst_EnteredText)
        Me.GroupBox2.Controls.Add(Me.Chk_Other)
        Me.GroupBox2.Controls.Add(Me.Chk_Split)
        Me.GroupBox2.Controls.Add(Me.Chk_Blank)
        Me.GroupBox2.Controls.Add(Me.Chk_Zero)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 277)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(365, 130)
        Me.GroupBox2.TabIndex = 105
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Filter On :"
        '
        'Chk_Other
        '
        Me.Chk_Other.AutoSize = True
        Me.Chk_Other.Location = New System.Drawing.Point(79, 53)
        Me.Chk_Other.Name = "Chk_Other"
        Me.Chk_Other.Size = New System.Drawing.Size(52, 17)
        Me.Chk_Other.TabIndex = 3
        Me.Chk_Other.Text = "Other"
        Me.Chk_Other.UseVisualStyleBackColor = True
        '
        'Chk_Split
        '
        Me.Chk_Split.AutoSize = True
        Me.Chk_Split.Location = New System.Drawing.Point(264, 20)
        Me.Chk_Split.Name = "Chk_Split"
        Me.Chk_Split.Size = New System.Drawing.Size(29, 17)
        Me.Chk_Split.TabIndex = 2
        Me.Chk_Split.Text = "-"
        Me.Chk_Split.UseVisualStyleBackColor = True
        '
        'Chk_Blank
        '
        Me.Chk_Blank.AutoSize = True
        Me.Chk_Blank.Location = New System.Drawing.Point(163, 20)
        Me.Chk_Blank.Name = "Chk_Blank"
        Me.Chk_Blank.Size = New System.Drawing.Size(53, 17)
        Me.Chk_Blank.TabIndex = 1
        Me.Chk_Blank.Text = "Blank"
        Me.Chk_Blank.UseVisualStyleBackColor = True
        '
        'Chk_Zero
        '
        Me.Chk_Zero.AutoSize = True
        Me.Chk_Zero.Location = New System.Drawing.Point(79, 20)
        Me.Chk_Zero.Name = "Chk_Zero"
        Me.Chk_Zero.Size = New System.Drawing.Size(32, 17)
        Me.Chk_Zero.TabIndex = 0
        Me.Chk_Zero.Text = "0"
        Me.Chk_Zero.UseVisualStyleBackColor = True
        '
        'Lst_EnteredText
        '
        Me.Lst_EnteredText.Location = New System.Drawing.Point(163, 53)
        Me.Lst_EnteredText.Name = "Lst_EnteredText"
        Me.Lst_EnteredText.Size = New System.Drawing.Size(163, 71)
        Me.Lst_EnteredText.TabIndex = 4
        Me.Lst_EnteredText.Text = ""
        Me.Lst_EnteredText.Visible = False
        '
        'Frm_ApplyFilterInMultipleFlds
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(374, 436)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Grp_SelectCurrencyType)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Grp_SelectedFlds)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_ApplyFilterInMultipleFlds"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Apply Filter In Multiple Columns"
        Me.Grp_SelectCurrencyType.ResumeLayout(False)
        Me.Grp_SelectCurrencyType.PerformLayout()
        Me.Grp_SelectedFlds.ResumeLayout(False)
        Me.Grp_SelectedFlds.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SelectFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Grp_SelectCurrencyType As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_NumericFields As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_CharacterFlds As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_DateFields As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_SelectedFlds As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_Other As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Split As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Blank As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Zero As System.Windows.Forms.CheckBox
    Friend WithEvents Lst_EnteredText As System.Windows.Forms.RichTextBox
End Class
