<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_BlankwithInvisibleSpace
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_BlankwithInvisibleSpace))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Rb_SelectColumn = New System.Windows.Forms.RadioButton()
        Me.Rb_EntireWorksheet = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkl_NumericCols = New System.Windows.Forms.CheckedListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Chk_Spaces = New System.Windows.Forms.CheckBox()
        Me.Chk_Blank = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Cbo_FilterOn = New System.Windows.Forms.ComboBox()
        Me.Chk_SelectFilter = New System.Windows.Forms.CheckBox()
        Me.Btn_SelectColor = New System.Windows.Forms.Button()
        Me.Btn_help = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Ok = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Chk_Spaces)
        Me.GroupBox1.Controls.Add(Me.Chk_Blank)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.Cbo_FilterOn)
        Me.GroupBox1.Controls.Add(Me.Chk_SelectFilter)
        Me.GroupBox1.Controls.Add(Me.Btn_SelectColor)
        Me.GroupBox1.Location = New System.Drawing.Point(3, -1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(358, 359)
        Me.GroupBox1.TabIndex = 32
        Me.GroupBox1.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(10, 275)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 77
        Me.Label5.Text = "STEP 3:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Rb_SelectColumn)
        Me.GroupBox2.Controls.Add(Me.Rb_EntireWorksheet)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.chkl_NumericCols)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Chk_SelectAll)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 13)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(312, 229)
        Me.GroupBox2.TabIndex = 33
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Columns :"
        '
        'Rb_SelectColumn
        '
        Me.Rb_SelectColumn.AutoSize = True
        Me.Rb_SelectColumn.Location = New System.Drawing.Point(185, 25)
        Me.Rb_SelectColumn.Name = "Rb_SelectColumn"
        Me.Rb_SelectColumn.Size = New System.Drawing.Size(98, 17)
        Me.Rb_SelectColumn.TabIndex = 21
        Me.Rb_SelectColumn.Text = "Select Columns"
        Me.Rb_SelectColumn.UseVisualStyleBackColor = True
        '
        'Rb_EntireWorksheet
        '
        Me.Rb_EntireWorksheet.AutoSize = True
        Me.Rb_EntireWorksheet.Checked = True
        Me.Rb_EntireWorksheet.Location = New System.Drawing.Point(49, 25)
        Me.Rb_EntireWorksheet.Name = "Rb_EntireWorksheet"
        Me.Rb_EntireWorksheet.Size = New System.Drawing.Size(107, 17)
        Me.Rb_EntireWorksheet.TabIndex = 20
        Me.Rb_EntireWorksheet.TabStop = True
        Me.Rb_EntireWorksheet.Text = "Entire Worksheet"
        Me.Rb_EntireWorksheet.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(115, -1)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 75
        Me.Label6.Text = "STEP 1:"
        '
        'chkl_NumericCols
        '
        Me.chkl_NumericCols.CheckOnClick = True
        Me.chkl_NumericCols.Enabled = False
        Me.chkl_NumericCols.FormattingEnabled = True
        Me.chkl_NumericCols.Location = New System.Drawing.Point(49, 75)
        Me.chkl_NumericCols.Name = "chkl_NumericCols"
        Me.chkl_NumericCols.Size = New System.Drawing.Size(234, 124)
        Me.chkl_NumericCols.TabIndex = 18
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Enabled = False
        Me.Label2.Location = New System.Drawing.Point(46, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Select Column :"
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Enabled = False
        Me.Chk_SelectAll.Location = New System.Drawing.Point(49, 205)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 19
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(9, 248)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 76
        Me.Label4.Text = "STEP 2:"
        '
        'Chk_Spaces
        '
        Me.Chk_Spaces.AutoSize = True
        Me.Chk_Spaces.Checked = True
        Me.Chk_Spaces.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Spaces.Location = New System.Drawing.Point(229, 248)
        Me.Chk_Spaces.Name = "Chk_Spaces"
        Me.Chk_Spaces.Size = New System.Drawing.Size(68, 17)
        Me.Chk_Spaces.TabIndex = 37
        Me.Chk_Spaces.Text = "Space(s)"
        Me.Chk_Spaces.UseVisualStyleBackColor = True
        '
        'Chk_Blank
        '
        Me.Chk_Blank.AutoSize = True
        Me.Chk_Blank.Checked = True
        Me.Chk_Blank.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Blank.Location = New System.Drawing.Point(150, 248)
        Me.Chk_Blank.Name = "Chk_Blank"
        Me.Chk_Blank.Size = New System.Drawing.Size(64, 17)
        Me.Chk_Blank.TabIndex = 36
        Me.Chk_Blank.Text = "Blank(s)"
        Me.Chk_Blank.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(60, 248)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(86, 13)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "Display Options :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(63, 275)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Current Colour :"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(153, 275)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 23)
        Me.PictureBox1.TabIndex = 33
        Me.PictureBox1.TabStop = False
        '
        'Cbo_FilterOn
        '
        Me.Cbo_FilterOn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_FilterOn.FormattingEnabled = True
        Me.Cbo_FilterOn.Location = New System.Drawing.Point(196, 327)
        Me.Cbo_FilterOn.Name = "Cbo_FilterOn"
        Me.Cbo_FilterOn.Size = New System.Drawing.Size(150, 21)
        Me.Cbo_FilterOn.TabIndex = 32
        Me.Cbo_FilterOn.Visible = False
        '
        'Chk_SelectFilter
        '
        Me.Chk_SelectFilter.AutoSize = True
        Me.Chk_SelectFilter.Location = New System.Drawing.Point(153, 304)
        Me.Chk_SelectFilter.Name = "Chk_SelectFilter"
        Me.Chk_SelectFilter.Size = New System.Drawing.Size(127, 17)
        Me.Chk_SelectFilter.TabIndex = 23
        Me.Chk_SelectFilter.Text = "Filter based on colour"
        Me.Chk_SelectFilter.UseVisualStyleBackColor = True
        '
        'Btn_SelectColor
        '
        Me.Btn_SelectColor.Location = New System.Drawing.Point(196, 275)
        Me.Btn_SelectColor.Name = "Btn_SelectColor"
        Me.Btn_SelectColor.Size = New System.Drawing.Size(81, 23)
        Me.Btn_SelectColor.TabIndex = 22
        Me.Btn_SelectColor.Text = "Select Colour"
        Me.Btn_SelectColor.UseVisualStyleBackColor = True
        '
        'Btn_help
        '
        Me.Btn_help.Location = New System.Drawing.Point(5, 363)
        Me.Btn_help.Name = "Btn_help"
        Me.Btn_help.Size = New System.Drawing.Size(75, 23)
        Me.Btn_help.TabIndex = 6
        Me.Btn_help.Text = "Help"
        Me.Btn_help.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(286, 363)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 5
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Ok
        '
        Me.Btn_Ok.Location = New System.Drawing.Point(199, 363)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Ok.TabIndex = 4
        Me.Btn_Ok.Text = "OK"
        Me.Btn_Ok.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(86, 363)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 33
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_BlankwithInvisibleSpace
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(365, 391)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Btn_help)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_Ok)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_BlankwithInvisibleSpace"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cells with Space(s)"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_SelectColumn As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_EntireWorksheet As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkl_NumericCols As System.Windows.Forms.CheckedListBox
    Friend WithEvents Btn_help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Ok As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Btn_SelectColor As System.Windows.Forms.Button
    Friend WithEvents Chk_SelectFilter As System.Windows.Forms.CheckBox
    Friend WithEvents Cbo_FilterOn As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Chk_Spaces As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Blank As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
