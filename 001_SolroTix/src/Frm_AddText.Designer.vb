<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_AddText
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_AddText))
        Me.Grp_SelectFlds = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_SelectFlds = New System.Windows.Forms.CheckedListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_TextToAdd = New System.Windows.Forms.TextBox()
        Me.Grp_DisplayOptions = New System.Windows.Forms.GroupBox()
        Me.Cbo_OnlyAddTo = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Txt_SpecifiedPosition = New System.Windows.Forms.TextBox()
        Me.Rb_OnlyAddTo = New System.Windows.Forms.RadioButton()
        Me.Rb_SpecifiedPostion = New System.Windows.Forms.RadioButton()
        Me.Rb_AfterLastLetter = New System.Windows.Forms.RadioButton()
        Me.Rb_BeforeFirstLetter = New System.Windows.Forms.RadioButton()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Grp_SelectCurrencyType = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Rb_SelectedRange = New System.Windows.Forms.RadioButton()
        Me.Rb_SelectedFields = New System.Windows.Forms.RadioButton()
        Me.Grp_SelectedRange = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Txt_EndingRange = New System.Windows.Forms.TextBox()
        Me.Txt_StartingRange = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Cbo_AddDelimiters = New System.Windows.Forms.ComboBox()
        Me.Txt_AddDelimiters = New System.Windows.Forms.TextBox()
        Me.Chk_AddDelimiters = New System.Windows.Forms.CheckBox()
        Me.Grp_SelectFlds.SuspendLayout()
        Me.Grp_DisplayOptions.SuspendLayout()
        Me.Grp_SelectCurrencyType.SuspendLayout()
        Me.Grp_SelectedRange.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grp_SelectFlds
        '
        Me.Grp_SelectFlds.Controls.Add(Me.Label5)
        Me.Grp_SelectFlds.Controls.Add(Me.Chk_SelectAll)
        Me.Grp_SelectFlds.Controls.Add(Me.Chk_SelectFlds)
        Me.Grp_SelectFlds.Location = New System.Drawing.Point(5, 59)
        Me.Grp_SelectFlds.Name = "Grp_SelectFlds"
        Me.Grp_SelectFlds.Size = New System.Drawing.Size(355, 175)
        Me.Grp_SelectFlds.TabIndex = 98
        Me.Grp_SelectFlds.TabStop = False
        Me.Grp_SelectFlds.Text = "Select Fields :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(16, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "STEP 2:"
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(76, 151)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 1
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_SelectFlds
        '
        Me.Chk_SelectFlds.CheckOnClick = True
        Me.Chk_SelectFlds.FormattingEnabled = True
        Me.Chk_SelectFlds.Location = New System.Drawing.Point(76, 21)
        Me.Chk_SelectFlds.Name = "Chk_SelectFlds"
        Me.Chk_SelectFlds.Size = New System.Drawing.Size(247, 124)
        Me.Chk_SelectFlds.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(37, 261)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 13)
        Me.Label3.TabIndex = 100
        Me.Label3.Text = "Text To Add :"
        '
        'Txt_TextToAdd
        '
        Me.Txt_TextToAdd.Location = New System.Drawing.Point(116, 258)
        Me.Txt_TextToAdd.Name = "Txt_TextToAdd"
        Me.Txt_TextToAdd.Size = New System.Drawing.Size(212, 20)
        Me.Txt_TextToAdd.TabIndex = 101
        '
        'Grp_DisplayOptions
        '
        Me.Grp_DisplayOptions.Controls.Add(Me.Cbo_OnlyAddTo)
        Me.Grp_DisplayOptions.Controls.Add(Me.Label4)
        Me.Grp_DisplayOptions.Controls.Add(Me.Txt_SpecifiedPosition)
        Me.Grp_DisplayOptions.Controls.Add(Me.Rb_OnlyAddTo)
        Me.Grp_DisplayOptions.Controls.Add(Me.Rb_SpecifiedPostion)
        Me.Grp_DisplayOptions.Controls.Add(Me.Rb_AfterLastLetter)
        Me.Grp_DisplayOptions.Controls.Add(Me.Rb_BeforeFirstLetter)
        Me.Grp_DisplayOptions.Location = New System.Drawing.Point(5, 330)
        Me.Grp_DisplayOptions.Name = "Grp_DisplayOptions"
        Me.Grp_DisplayOptions.Size = New System.Drawing.Size(355, 101)
        Me.Grp_DisplayOptions.TabIndex = 102
        Me.Grp_DisplayOptions.TabStop = False
        Me.Grp_DisplayOptions.Text = "Display Options :"
        '
        'Cbo_OnlyAddTo
        '
        Me.Cbo_OnlyAddTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_OnlyAddTo.Enabled = False
        Me.Cbo_OnlyAddTo.FormattingEnabled = True
        Me.Cbo_OnlyAddTo.Items.AddRange(New Object() {"-Select Option-", "Before uppercase", "After uppercase", "Before lowercase", "After lowercase", "Before numeric character", "After numeric character"})
        Me.Cbo_OnlyAddTo.Location = New System.Drawing.Point(200, 69)
        Me.Cbo_OnlyAddTo.Name = "Cbo_OnlyAddTo"
        Me.Cbo_OnlyAddTo.Size = New System.Drawing.Size(145, 21)
        Me.Cbo_OnlyAddTo.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(16, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "STEP 4:"
        '
        'Txt_SpecifiedPosition
        '
        Me.Txt_SpecifiedPosition.Enabled = False
        Me.Txt_SpecifiedPosition.Location = New System.Drawing.Point(200, 44)
        Me.Txt_SpecifiedPosition.MaxLength = 1
        Me.Txt_SpecifiedPosition.Name = "Txt_SpecifiedPosition"
        Me.Txt_SpecifiedPosition.Size = New System.Drawing.Size(145, 20)
        Me.Txt_SpecifiedPosition.TabIndex = 4
        '
        'Rb_OnlyAddTo
        '
        Me.Rb_OnlyAddTo.AutoSize = True
        Me.Rb_OnlyAddTo.Location = New System.Drawing.Point(77, 69)
        Me.Rb_OnlyAddTo.Name = "Rb_OnlyAddTo"
        Me.Rb_OnlyAddTo.Size = New System.Drawing.Size(84, 17)
        Me.Rb_OnlyAddTo.TabIndex = 3
        Me.Rb_OnlyAddTo.Text = "Only Add To"
        Me.Rb_OnlyAddTo.UseVisualStyleBackColor = True
        '
        'Rb_SpecifiedPostion
        '
        Me.Rb_SpecifiedPostion.AutoSize = True
        Me.Rb_SpecifiedPostion.Location = New System.Drawing.Point(77, 45)
        Me.Rb_SpecifiedPostion.Name = "Rb_SpecifiedPostion"
        Me.Rb_SpecifiedPostion.Size = New System.Drawing.Size(108, 17)
        Me.Rb_SpecifiedPostion.TabIndex = 2
        Me.Rb_SpecifiedPostion.Text = "Specified position"
        Me.Rb_SpecifiedPostion.UseVisualStyleBackColor = True
        '
        'Rb_AfterLastLetter
        '
        Me.Rb_AfterLastLetter.AutoSize = True
        Me.Rb_AfterLastLetter.Location = New System.Drawing.Point(219, 21)
        Me.Rb_AfterLastLetter.Name = "Rb_AfterLastLetter"
        Me.Rb_AfterLastLetter.Size = New System.Drawing.Size(114, 17)
        Me.Rb_AfterLastLetter.TabIndex = 1
        Me.Rb_AfterLastLetter.Text = "After last character"
        Me.Rb_AfterLastLetter.UseVisualStyleBackColor = True
        '
        'Rb_BeforeFirstLetter
        '
        Me.Rb_BeforeFirstLetter.AutoSize = True
        Me.Rb_BeforeFirstLetter.Checked = True
        Me.Rb_BeforeFirstLetter.Location = New System.Drawing.Point(77, 21)
        Me.Rb_BeforeFirstLetter.Name = "Rb_BeforeFirstLetter"
        Me.Rb_BeforeFirstLetter.Size = New System.Drawing.Size(123, 17)
        Me.Rb_BeforeFirstLetter.TabIndex = 0
        Me.Rb_BeforeFirstLetter.TabStop = True
        Me.Rb_BeforeFirstLetter.Text = "Before first character"
        Me.Rb_BeforeFirstLetter.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(76, 435)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(65, 23)
        Me.Btn_QuickTip.TabIndex = 104
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(5, 435)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Help.TabIndex = 103
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(295, 435)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Cancel.TabIndex = 106
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(224, 435)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(65, 23)
        Me.Btn_OK.TabIndex = 105
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Grp_SelectCurrencyType
        '
        Me.Grp_SelectCurrencyType.Controls.Add(Me.Label6)
        Me.Grp_SelectCurrencyType.Controls.Add(Me.Rb_SelectedRange)
        Me.Grp_SelectCurrencyType.Controls.Add(Me.Rb_SelectedFields)
        Me.Grp_SelectCurrencyType.Location = New System.Drawing.Point(5, 7)
        Me.Grp_SelectCurrencyType.Name = "Grp_SelectCurrencyType"
        Me.Grp_SelectCurrencyType.Size = New System.Drawing.Size(355, 45)
        Me.Grp_SelectCurrencyType.TabIndex = 107
        Me.Grp_SelectCurrencyType.TabStop = False
        Me.Grp_SelectCurrencyType.Text = "Select Option :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(16, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "STEP 1:"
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
        Me.Rb_SelectedFields.Size = New System.Drawing.Size(80, 17)
        Me.Rb_SelectedFields.TabIndex = 0
        Me.Rb_SelectedFields.TabStop = True
        Me.Rb_SelectedFields.Text = "Select Field"
        Me.Rb_SelectedFields.UseVisualStyleBackColor = True
        '
        'Grp_SelectedRange
        '
        Me.Grp_SelectedRange.Controls.Add(Me.Label7)
        Me.Grp_SelectedRange.Controls.Add(Me.Txt_EndingRange)
        Me.Grp_SelectedRange.Controls.Add(Me.Txt_StartingRange)
        Me.Grp_SelectedRange.Controls.Add(Me.Label2)
        Me.Grp_SelectedRange.Controls.Add(Me.Label1)
        Me.Grp_SelectedRange.Location = New System.Drawing.Point(5, 59)
        Me.Grp_SelectedRange.Name = "Grp_SelectedRange"
        Me.Grp_SelectedRange.Size = New System.Drawing.Size(355, 175)
        Me.Grp_SelectedRange.TabIndex = 108
        Me.Grp_SelectedRange.TabStop = False
        Me.Grp_SelectedRange.Text = "Selected Range :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(16, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "STEP 2:"
        '
        'Txt_EndingRange
        '
        Me.Txt_EndingRange.Location = New System.Drawing.Point(185, 96)
        Me.Txt_EndingRange.Name = "Txt_EndingRange"
        Me.Txt_EndingRange.Size = New System.Drawing.Size(100, 20)
        Me.Txt_EndingRange.TabIndex = 7
        '
        'Txt_StartingRange
        '
        Me.Txt_StartingRange.Location = New System.Drawing.Point(185, 46)
        Me.Txt_StartingRange.Name = "Txt_StartingRange"
        Me.Txt_StartingRange.Size = New System.Drawing.Size(100, 20)
        Me.Txt_StartingRange.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(76, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Ending Range :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(73, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Starting Range :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(21, 242)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "STEP 3:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Enabled = False
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(113, 318)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 13)
        Me.Label9.TabIndex = 109
        Me.Label9.Text = "(CUSTOMIZE)"
        '
        'Cbo_AddDelimiters
        '
        Me.Cbo_AddDelimiters.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Cbo_AddDelimiters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_AddDelimiters.Enabled = False
        Me.Cbo_AddDelimiters.FormattingEnabled = True
        Me.Cbo_AddDelimiters.Items.AddRange(New Object() {"Semi colon(;)", "Colon(:)", "Hyphen(-)", "Slash(/)", "Back Slash(\)", "Comma(,)", "Space", "@", "Others"})
        Me.Cbo_AddDelimiters.Location = New System.Drawing.Point(116, 290)
        Me.Cbo_AddDelimiters.Name = "Cbo_AddDelimiters"
        Me.Cbo_AddDelimiters.Size = New System.Drawing.Size(138, 21)
        Me.Cbo_AddDelimiters.TabIndex = 110
        '
        'Txt_AddDelimiters
        '
        Me.Txt_AddDelimiters.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Txt_AddDelimiters.Enabled = False
        Me.Txt_AddDelimiters.Location = New System.Drawing.Point(260, 291)
        Me.Txt_AddDelimiters.Name = "Txt_AddDelimiters"
        Me.Txt_AddDelimiters.Size = New System.Drawing.Size(68, 20)
        Me.Txt_AddDelimiters.TabIndex = 112
        '
        'Chk_AddDelimiters
        '
        Me.Chk_AddDelimiters.AutoSize = True
        Me.Chk_AddDelimiters.Location = New System.Drawing.Point(21, 290)
        Me.Chk_AddDelimiters.Name = "Chk_AddDelimiters"
        Me.Chk_AddDelimiters.Size = New System.Drawing.Size(88, 17)
        Me.Chk_AddDelimiters.TabIndex = 113
        Me.Chk_AddDelimiters.Text = "Add Delimiter"
        Me.Chk_AddDelimiters.UseVisualStyleBackColor = True
        '
        'Frm_AddText
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(364, 461)
        Me.Controls.Add(Me.Chk_AddDelimiters)
        Me.Controls.Add(Me.Txt_AddDelimiters)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Cbo_AddDelimiters)
        Me.Controls.Add(Me.Grp_SelectCurrencyType)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Grp_DisplayOptions)
        Me.Controls.Add(Me.Txt_TextToAdd)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Grp_SelectFlds)
        Me.Controls.Add(Me.Grp_SelectedRange)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_AddText"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Text"
        Me.Grp_SelectFlds.ResumeLayout(False)
        Me.Grp_SelectFlds.PerformLayout()
        Me.Grp_DisplayOptions.ResumeLayout(False)
        Me.Grp_DisplayOptions.PerformLayout()
        Me.Grp_SelectCurrencyType.ResumeLayout(False)
        Me.Grp_SelectCurrencyType.PerformLayout()
        Me.Grp_SelectedRange.ResumeLayout(False)
        Me.Grp_SelectedRange.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Grp_SelectFlds As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SelectFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Txt_TextToAdd As System.Windows.Forms.TextBox
    Friend WithEvents Grp_DisplayOptions As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_AfterLastLetter As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_BeforeFirstLetter As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SpecifiedPostion As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_OnlyAddTo As System.Windows.Forms.RadioButton
    Friend WithEvents Txt_SpecifiedPosition As System.Windows.Forms.TextBox
    Friend WithEvents Cbo_OnlyAddTo As System.Windows.Forms.ComboBox
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Grp_SelectCurrencyType As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_SelectedRange As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SelectedFields As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_SelectedRange As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_EndingRange As System.Windows.Forms.TextBox
    Friend WithEvents Txt_StartingRange As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Cbo_AddDelimiters As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_AddDelimiters As System.Windows.Forms.TextBox
    Friend WithEvents Chk_AddDelimiters As System.Windows.Forms.CheckBox
End Class
