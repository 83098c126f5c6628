<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Formula2Text_Text2Formula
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Formula2Text_Text2Formula))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Rb_EntireSheet = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Rb_SelectedRange = New System.Windows.Forms.RadioButton()
        Me.Rb_SelectedFlds = New System.Windows.Forms.RadioButton()
        Me.Grp_SelectedRange = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Txt_EndingRange = New System.Windows.Forms.TextBox()
        Me.Txt_StartingRange = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Grp_EntireSheet = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Rb_Manual = New System.Windows.Forms.RadioButton()
        Me.Rb_Default = New System.Windows.Forms.RadioButton()
        Me.Grp_SelectNumericFlds = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Chk_SelectFlds = New System.Windows.Forms.CheckedListBox()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Grp_SelectCurrencyType = New System.Windows.Forms.GroupBox()
        Me.Rb_TextToFormula = New System.Windows.Forms.RadioButton()
        Me.Rb_FormulaToText = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Grp_SelectedRange.SuspendLayout()
        Me.Grp_EntireSheet.SuspendLayout()
        Me.Grp_SelectNumericFlds.SuspendLayout()
        Me.Grp_SelectCurrencyType.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.Controls.Add(Me.Grp_SelectNumericFlds)
        Me.GroupBox2.Controls.Add(Me.Grp_SelectedRange)
        Me.GroupBox2.Controls.Add(Me.Grp_EntireSheet)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 57)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(391, 322)
        Me.GroupBox2.TabIndex = 85
        Me.GroupBox2.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rb_EntireSheet)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Rb_SelectedRange)
        Me.GroupBox1.Controls.Add(Me.Rb_SelectedFlds)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(376, 50)
        Me.GroupBox1.TabIndex = 81
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Option :"
        '
        'Rb_EntireSheet
        '
        Me.Rb_EntireSheet.AutoSize = True
        Me.Rb_EntireSheet.Location = New System.Drawing.Point(284, 22)
        Me.Rb_EntireSheet.Name = "Rb_EntireSheet"
        Me.Rb_EntireSheet.Size = New System.Drawing.Size(83, 17)
        Me.Rb_EntireSheet.TabIndex = 2
        Me.Rb_EntireSheet.TabStop = True
        Me.Rb_EntireSheet.Text = "Entire Sheet"
        Me.Rb_EntireSheet.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(25, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 58
        Me.Label4.Text = "STEP 2:"
        '
        'Rb_SelectedRange
        '
        Me.Rb_SelectedRange.AutoSize = True
        Me.Rb_SelectedRange.Location = New System.Drawing.Point(173, 22)
        Me.Rb_SelectedRange.Name = "Rb_SelectedRange"
        Me.Rb_SelectedRange.Size = New System.Drawing.Size(102, 17)
        Me.Rb_SelectedRange.TabIndex = 1
        Me.Rb_SelectedRange.Text = "Selected Range"
        Me.Rb_SelectedRange.UseVisualStyleBackColor = True
        '
        'Rb_SelectedFlds
        '
        Me.Rb_SelectedFlds.AutoSize = True
        Me.Rb_SelectedFlds.Checked = True
        Me.Rb_SelectedFlds.Location = New System.Drawing.Point(79, 22)
        Me.Rb_SelectedFlds.Name = "Rb_SelectedFlds"
        Me.Rb_SelectedFlds.Size = New System.Drawing.Size(85, 17)
        Me.Rb_SelectedFlds.TabIndex = 0
        Me.Rb_SelectedFlds.TabStop = True
        Me.Rb_SelectedFlds.Text = "Select Fields"
        Me.Rb_SelectedFlds.UseVisualStyleBackColor = True
        '
        'Grp_SelectedRange
        '
        Me.Grp_SelectedRange.Controls.Add(Me.Label6)
        Me.Grp_SelectedRange.Controls.Add(Me.Txt_EndingRange)
        Me.Grp_SelectedRange.Controls.Add(Me.Txt_StartingRange)
        Me.Grp_SelectedRange.Controls.Add(Me.Label2)
        Me.Grp_SelectedRange.Controls.Add(Me.Label1)
        Me.Grp_SelectedRange.Location = New System.Drawing.Point(8, 68)
        Me.Grp_SelectedRange.Name = "Grp_SelectedRange"
        Me.Grp_SelectedRange.Size = New System.Drawing.Size(376, 247)
        Me.Grp_SelectedRange.TabIndex = 83
        Me.Grp_SelectedRange.TabStop = False
        Me.Grp_SelectedRange.Text = "Selected Range :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(25, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 60
        Me.Label6.Text = "STEP 3:"
        '
        'Txt_EndingRange
        '
        Me.Txt_EndingRange.Location = New System.Drawing.Point(173, 102)
        Me.Txt_EndingRange.Name = "Txt_EndingRange"
        Me.Txt_EndingRange.Size = New System.Drawing.Size(100, 20)
        Me.Txt_EndingRange.TabIndex = 3
        '
        'Txt_StartingRange
        '
        Me.Txt_StartingRange.Location = New System.Drawing.Point(173, 52)
        Me.Txt_StartingRange.Name = "Txt_StartingRange"
        Me.Txt_StartingRange.Size = New System.Drawing.Size(100, 20)
        Me.Txt_StartingRange.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(64, 102)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Ending Range :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(61, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Starting Range :"
        '
        'Grp_EntireSheet
        '
        Me.Grp_EntireSheet.Controls.Add(Me.Label7)
        Me.Grp_EntireSheet.Controls.Add(Me.Label3)
        Me.Grp_EntireSheet.Controls.Add(Me.Rb_Manual)
        Me.Grp_EntireSheet.Controls.Add(Me.Rb_Default)
        Me.Grp_EntireSheet.Location = New System.Drawing.Point(8, 69)
        Me.Grp_EntireSheet.Name = "Grp_EntireSheet"
        Me.Grp_EntireSheet.Size = New System.Drawing.Size(376, 247)
        Me.Grp_EntireSheet.TabIndex = 90
        Me.Grp_EntireSheet.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(25, 29)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 60
        Me.Label7.Text = "STEP 3:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(76, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Select Option :"
        '
        'Rb_Manual
        '
        Me.Rb_Manual.AutoSize = True
        Me.Rb_Manual.Location = New System.Drawing.Point(263, 27)
        Me.Rb_Manual.Name = "Rb_Manual"
        Me.Rb_Manual.Size = New System.Drawing.Size(60, 17)
        Me.Rb_Manual.TabIndex = 1
        Me.Rb_Manual.Text = "Manual"
        Me.Rb_Manual.UseVisualStyleBackColor = True
        '
        'Rb_Default
        '
        Me.Rb_Default.AutoSize = True
        Me.Rb_Default.Checked = True
        Me.Rb_Default.Location = New System.Drawing.Point(173, 27)
        Me.Rb_Default.Name = "Rb_Default"
        Me.Rb_Default.Size = New System.Drawing.Size(59, 17)
        Me.Rb_Default.TabIndex = 0
        Me.Rb_Default.TabStop = True
        Me.Rb_Default.Text = "Default"
        Me.Rb_Default.UseVisualStyleBackColor = True
        '
        'Grp_SelectNumericFlds
        '
        Me.Grp_SelectNumericFlds.Controls.Add(Me.Label5)
        Me.Grp_SelectNumericFlds.Controls.Add(Me.Chk_SelectFlds)
        Me.Grp_SelectNumericFlds.Controls.Add(Me.Chk_SelectAll)
        Me.Grp_SelectNumericFlds.Location = New System.Drawing.Point(8, 69)
        Me.Grp_SelectNumericFlds.Name = "Grp_SelectNumericFlds"
        Me.Grp_SelectNumericFlds.Size = New System.Drawing.Size(376, 247)
        Me.Grp_SelectNumericFlds.TabIndex = 82
        Me.Grp_SelectNumericFlds.TabStop = False
        Me.Grp_SelectNumericFlds.Text = "Select Fields :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(25, 29)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 59
        Me.Label5.Text = "STEP 3:"
        '
        'Chk_SelectFlds
        '
        Me.Chk_SelectFlds.CheckOnClick = True
        Me.Chk_SelectFlds.FormattingEnabled = True
        Me.Chk_SelectFlds.Location = New System.Drawing.Point(79, 29)
        Me.Chk_SelectFlds.Name = "Chk_SelectFlds"
        Me.Chk_SelectFlds.Size = New System.Drawing.Size(273, 184)
        Me.Chk_SelectFlds.TabIndex = 55
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(79, 219)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 56
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(74, 383)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(65, 23)
        Me.Btn_QuickTip.TabIndex = 87
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(3, 383)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Help.TabIndex = 86
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(329, 383)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Cancel.TabIndex = 89
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(259, 383)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(65, 23)
        Me.Btn_OK.TabIndex = 88
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Grp_SelectCurrencyType
        '
        Me.Grp_SelectCurrencyType.Controls.Add(Me.Rb_TextToFormula)
        Me.Grp_SelectCurrencyType.Controls.Add(Me.Rb_FormulaToText)
        Me.Grp_SelectCurrencyType.Controls.Add(Me.Label8)
        Me.Grp_SelectCurrencyType.Location = New System.Drawing.Point(3, 7)
        Me.Grp_SelectCurrencyType.Name = "Grp_SelectCurrencyType"
        Me.Grp_SelectCurrencyType.Size = New System.Drawing.Size(391, 45)
        Me.Grp_SelectCurrencyType.TabIndex = 90
        Me.Grp_SelectCurrencyType.TabStop = False
        Me.Grp_SelectCurrencyType.Text = "Display Option :"
        '
        'Rb_TextToFormula
        '
        Me.Rb_TextToFormula.AutoSize = True
        Me.Rb_TextToFormula.Location = New System.Drawing.Point(236, 18)
        Me.Rb_TextToFormula.Name = "Rb_TextToFormula"
        Me.Rb_TextToFormula.Size = New System.Drawing.Size(102, 17)
        Me.Rb_TextToFormula.TabIndex = 1
        Me.Rb_TextToFormula.Text = "Text To Formula"
        Me.Rb_TextToFormula.UseVisualStyleBackColor = True
        '
        'Rb_FormulaToText
        '
        Me.Rb_FormulaToText.AutoSize = True
        Me.Rb_FormulaToText.Checked = True
        Me.Rb_FormulaToText.Location = New System.Drawing.Point(87, 18)
        Me.Rb_FormulaToText.Name = "Rb_FormulaToText"
        Me.Rb_FormulaToText.Size = New System.Drawing.Size(102, 17)
        Me.Rb_FormulaToText.TabIndex = 0
        Me.Rb_FormulaToText.TabStop = True
        Me.Rb_FormulaToText.Text = "Formula To Text"
        Me.Rb_FormulaToText.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(33, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 57
        Me.Label8.Text = "STEP 1:"
        '
        'Frm_Formula2Text_Text2Formula
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(397, 410)
        Me.Controls.Add(Me.Grp_SelectCurrencyType)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Formula2Text_Text2Formula"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Convert Formula To Text / Text To Formula"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Grp_SelectedRange.ResumeLayout(False)
        Me.Grp_SelectedRange.PerformLayout()
        Me.Grp_EntireSheet.ResumeLayout(False)
        Me.Grp_EntireSheet.PerformLayout()
        Me.Grp_SelectNumericFlds.ResumeLayout(False)
        Me.Grp_SelectNumericFlds.PerformLayout()
        Me.Grp_SelectCurrencyType.ResumeLayout(False)
        Me.Grp_SelectCurrencyType.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_EntireSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SelectedRange As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SelectedFlds As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_SelectNumericFlds As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SelectFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Grp_SelectedRange As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_EndingRange As System.Windows.Forms.TextBox
    Friend WithEvents Txt_StartingRange As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Grp_EntireSheet As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_SelectCurrencyType As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_TextToFormula As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_FormulaToText As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Manual As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Default As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
