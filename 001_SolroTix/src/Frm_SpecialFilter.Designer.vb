<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SpecialFilter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_SpecialFilter))
        Me.Grp_SelectFld = New System.Windows.Forms.GroupBox()
        Me.Cbo_SelectFlds = New System.Windows.Forms.ComboBox()
        Me.Grp_FilterBasedOn = New System.Windows.Forms.GroupBox()
        Me.Grp_BackgroundColor = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Btn_SelectColor = New System.Windows.Forms.Button()
        Me.Rb_BackgroundColor = New System.Windows.Forms.RadioButton()
        Me.Rb_Merged = New System.Windows.Forms.RadioButton()
        Me.Rb_Formulas = New System.Windows.Forms.RadioButton()
        Me.Rb_Comments = New System.Windows.Forms.RadioButton()
        Me.Rb_StrikeThrough = New System.Windows.Forms.RadioButton()
        Me.Rb_Italic = New System.Windows.Forms.RadioButton()
        Me.Rb_Bold = New System.Windows.Forms.RadioButton()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Rb_RemoveSpecialFilter = New System.Windows.Forms.RadioButton()
        Me.Rb_FilterOn = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Grp_SelectFld.SuspendLayout()
        Me.Grp_FilterBasedOn.SuspendLayout()
        Me.Grp_BackgroundColor.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grp_SelectFld
        '
        Me.Grp_SelectFld.Controls.Add(Me.Label2)
        Me.Grp_SelectFld.Controls.Add(Me.Cbo_SelectFlds)
        Me.Grp_SelectFld.Location = New System.Drawing.Point(7, 68)
        Me.Grp_SelectFld.Name = "Grp_SelectFld"
        Me.Grp_SelectFld.Size = New System.Drawing.Size(360, 50)
        Me.Grp_SelectFld.TabIndex = 108
        Me.Grp_SelectFld.TabStop = False
        Me.Grp_SelectFld.Text = "Select Field :"
        '
        'Cbo_SelectFlds
        '
        Me.Cbo_SelectFlds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SelectFlds.FormattingEnabled = True
        Me.Cbo_SelectFlds.Location = New System.Drawing.Point(107, 16)
        Me.Cbo_SelectFlds.Name = "Cbo_SelectFlds"
        Me.Cbo_SelectFlds.Size = New System.Drawing.Size(208, 21)
        Me.Cbo_SelectFlds.TabIndex = 1
        '
        'Grp_FilterBasedOn
        '
        Me.Grp_FilterBasedOn.Controls.Add(Me.Label3)
        Me.Grp_FilterBasedOn.Controls.Add(Me.Grp_BackgroundColor)
        Me.Grp_FilterBasedOn.Controls.Add(Me.Rb_BackgroundColor)
        Me.Grp_FilterBasedOn.Controls.Add(Me.Rb_Merged)
        Me.Grp_FilterBasedOn.Controls.Add(Me.Rb_Formulas)
        Me.Grp_FilterBasedOn.Controls.Add(Me.Rb_Comments)
        Me.Grp_FilterBasedOn.Controls.Add(Me.Rb_StrikeThrough)
        Me.Grp_FilterBasedOn.Controls.Add(Me.Rb_Italic)
        Me.Grp_FilterBasedOn.Controls.Add(Me.Rb_Bold)
        Me.Grp_FilterBasedOn.Location = New System.Drawing.Point(7, 128)
        Me.Grp_FilterBasedOn.Name = "Grp_FilterBasedOn"
        Me.Grp_FilterBasedOn.Size = New System.Drawing.Size(360, 155)
        Me.Grp_FilterBasedOn.TabIndex = 109
        Me.Grp_FilterBasedOn.TabStop = False
        Me.Grp_FilterBasedOn.Text = "Filter Based On :"
        '
        'Grp_BackgroundColor
        '
        Me.Grp_BackgroundColor.Controls.Add(Me.PictureBox1)
        Me.Grp_BackgroundColor.Controls.Add(Me.Btn_SelectColor)
        Me.Grp_BackgroundColor.Location = New System.Drawing.Point(177, 102)
        Me.Grp_BackgroundColor.Name = "Grp_BackgroundColor"
        Me.Grp_BackgroundColor.Size = New System.Drawing.Size(175, 45)
        Me.Grp_BackgroundColor.TabIndex = 59
        Me.Grp_BackgroundColor.TabStop = False
        Me.Grp_BackgroundColor.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(26, 14)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 23)
        Me.PictureBox1.TabIndex = 58
        Me.PictureBox1.TabStop = False
        '
        'Btn_SelectColor
        '
        Me.Btn_SelectColor.Location = New System.Drawing.Point(75, 14)
        Me.Btn_SelectColor.Name = "Btn_SelectColor"
        Me.Btn_SelectColor.Size = New System.Drawing.Size(85, 23)
        Me.Btn_SelectColor.TabIndex = 57
        Me.Btn_SelectColor.Text = "Select Colour"
        Me.Btn_SelectColor.UseVisualStyleBackColor = True
        '
        'Rb_BackgroundColor
        '
        Me.Rb_BackgroundColor.AutoSize = True
        Me.Rb_BackgroundColor.Location = New System.Drawing.Point(61, 113)
        Me.Rb_BackgroundColor.Name = "Rb_BackgroundColor"
        Me.Rb_BackgroundColor.Size = New System.Drawing.Size(110, 17)
        Me.Rb_BackgroundColor.TabIndex = 6
        Me.Rb_BackgroundColor.TabStop = True
        Me.Rb_BackgroundColor.Text = "Background Color"
        Me.Rb_BackgroundColor.UseVisualStyleBackColor = True
        '
        'Rb_Merged
        '
        Me.Rb_Merged.AutoSize = True
        Me.Rb_Merged.Location = New System.Drawing.Point(249, 76)
        Me.Rb_Merged.Name = "Rb_Merged"
        Me.Rb_Merged.Size = New System.Drawing.Size(61, 17)
        Me.Rb_Merged.TabIndex = 5
        Me.Rb_Merged.Text = "Merged"
        Me.Rb_Merged.UseVisualStyleBackColor = True
        '
        'Rb_Formulas
        '
        Me.Rb_Formulas.AutoSize = True
        Me.Rb_Formulas.Location = New System.Drawing.Point(159, 76)
        Me.Rb_Formulas.Name = "Rb_Formulas"
        Me.Rb_Formulas.Size = New System.Drawing.Size(62, 17)
        Me.Rb_Formulas.TabIndex = 4
        Me.Rb_Formulas.Text = "Formula"
        Me.Rb_Formulas.UseVisualStyleBackColor = True
        '
        'Rb_Comments
        '
        Me.Rb_Comments.AutoSize = True
        Me.Rb_Comments.Location = New System.Drawing.Point(61, 76)
        Me.Rb_Comments.Name = "Rb_Comments"
        Me.Rb_Comments.Size = New System.Drawing.Size(74, 17)
        Me.Rb_Comments.TabIndex = 3
        Me.Rb_Comments.Text = "Comments"
        Me.Rb_Comments.UseVisualStyleBackColor = True
        '
        'Rb_StrikeThrough
        '
        Me.Rb_StrikeThrough.AutoSize = True
        Me.Rb_StrikeThrough.Location = New System.Drawing.Point(249, 38)
        Me.Rb_StrikeThrough.Name = "Rb_StrikeThrough"
        Me.Rb_StrikeThrough.Size = New System.Drawing.Size(88, 17)
        Me.Rb_StrikeThrough.TabIndex = 2
        Me.Rb_StrikeThrough.Text = "Strikethrough"
        Me.Rb_StrikeThrough.UseVisualStyleBackColor = True
        '
        'Rb_Italic
        '
        Me.Rb_Italic.AutoSize = True
        Me.Rb_Italic.Location = New System.Drawing.Point(159, 38)
        Me.Rb_Italic.Name = "Rb_Italic"
        Me.Rb_Italic.Size = New System.Drawing.Size(47, 17)
        Me.Rb_Italic.TabIndex = 1
        Me.Rb_Italic.Text = "Italic"
        Me.Rb_Italic.UseVisualStyleBackColor = True
        '
        'Rb_Bold
        '
        Me.Rb_Bold.AutoSize = True
        Me.Rb_Bold.Checked = True
        Me.Rb_Bold.Location = New System.Drawing.Point(61, 38)
        Me.Rb_Bold.Name = "Rb_Bold"
        Me.Rb_Bold.Size = New System.Drawing.Size(46, 17)
        Me.Rb_Bold.TabIndex = 0
        Me.Rb_Bold.TabStop = True
        Me.Rb_Bold.Text = "Bold"
        Me.Rb_Bold.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(302, 286)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Cancel.TabIndex = 113
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(232, 286)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(65, 23)
        Me.Btn_OK.TabIndex = 112
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(77, 286)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(65, 23)
        Me.Btn_QuickTip.TabIndex = 111
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(7, 286)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Help.TabIndex = 110
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Rb_RemoveSpecialFilter)
        Me.GroupBox2.Controls.Add(Me.Rb_FilterOn)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(360, 50)
        Me.GroupBox2.TabIndex = 114
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Special Filter :"
        '
        'Rb_RemoveSpecialFilter
        '
        Me.Rb_RemoveSpecialFilter.AutoSize = True
        Me.Rb_RemoveSpecialFilter.Location = New System.Drawing.Point(225, 22)
        Me.Rb_RemoveSpecialFilter.Name = "Rb_RemoveSpecialFilter"
        Me.Rb_RemoveSpecialFilter.Size = New System.Drawing.Size(90, 17)
        Me.Rb_RemoveSpecialFilter.TabIndex = 1
        Me.Rb_RemoveSpecialFilter.Text = "Remove Filter"
        Me.Rb_RemoveSpecialFilter.UseVisualStyleBackColor = True
        '
        'Rb_FilterOn
        '
        Me.Rb_FilterOn.AutoSize = True
        Me.Rb_FilterOn.Checked = True
        Me.Rb_FilterOn.Location = New System.Drawing.Point(107, 22)
        Me.Rb_FilterOn.Name = "Rb_FilterOn"
        Me.Rb_FilterOn.Size = New System.Drawing.Size(69, 17)
        Me.Rb_FilterOn.TabIndex = 0
        Me.Rb_FilterOn.TabStop = True
        Me.Rb_FilterOn.Text = "Add Filter"
        Me.Rb_FilterOn.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(13, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "STEP 1:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(13, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "STEP 2:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(13, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 60
        Me.Label3.Text = "STEP 3:"
        '
        'Frm_SpecialFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(374, 311)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Grp_FilterBasedOn)
        Me.Controls.Add(Me.Grp_SelectFld)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_SpecialFilter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Special Filter"
        Me.Grp_SelectFld.ResumeLayout(False)
        Me.Grp_SelectFld.PerformLayout()
        Me.Grp_FilterBasedOn.ResumeLayout(False)
        Me.Grp_FilterBasedOn.PerformLayout()
        Me.Grp_BackgroundColor.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Grp_SelectFld As System.Windows.Forms.GroupBox
    Friend WithEvents Cbo_SelectFlds As System.Windows.Forms.ComboBox
    Friend WithEvents Grp_FilterBasedOn As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Merged As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Formulas As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Comments As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_StrikeThrough As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Italic As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Bold As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_BackgroundColor As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Btn_SelectColor As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Grp_BackgroundColor As System.Windows.Forms.GroupBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_RemoveSpecialFilter As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_FilterOn As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
