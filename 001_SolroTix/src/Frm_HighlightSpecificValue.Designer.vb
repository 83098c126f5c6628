<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_HighlightSpecificValue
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_HighlightSpecificValue))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Rb_SelectColumn = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Rb_EntireWorksheet = New System.Windows.Forms.RadioButton()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.chkl_NumericCols = New System.Windows.Forms.CheckedListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Txt_ValueToSearch = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Rb_Contains = New System.Windows.Forms.RadioButton()
        Me.Rb_EntireContents = New System.Windows.Forms.RadioButton()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Ok = New System.Windows.Forms.Button()
        Me.Btn_SelectColor = New System.Windows.Forms.Button()
        Me.Chk_SelectFilter = New System.Windows.Forms.CheckBox()
        Me.Cbo_FilterOn = New System.Windows.Forms.ComboBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rb_SelectColumn)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Rb_EntireWorksheet)
        Me.GroupBox1.Controls.Add(Me.Chk_SelectAll)
        Me.GroupBox1.Controls.Add(Me.chkl_NumericCols)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 80)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(328, 186)
        Me.GroupBox1.TabIndex = 31
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Search In :"
        '
        'Rb_SelectColumn
        '
        Me.Rb_SelectColumn.AutoSize = True
        Me.Rb_SelectColumn.Location = New System.Drawing.Point(166, 20)
        Me.Rb_SelectColumn.Name = "Rb_SelectColumn"
        Me.Rb_SelectColumn.Size = New System.Drawing.Size(98, 17)
        Me.Rb_SelectColumn.TabIndex = 21
        Me.Rb_SelectColumn.Text = "Select Columns"
        Me.Rb_SelectColumn.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(144, -2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 76
        Me.Label4.Text = "STEP 2:"
        '
        'Rb_EntireWorksheet
        '
        Me.Rb_EntireWorksheet.AutoSize = True
        Me.Rb_EntireWorksheet.Checked = True
        Me.Rb_EntireWorksheet.Location = New System.Drawing.Point(30, 20)
        Me.Rb_EntireWorksheet.Name = "Rb_EntireWorksheet"
        Me.Rb_EntireWorksheet.Size = New System.Drawing.Size(107, 17)
        Me.Rb_EntireWorksheet.TabIndex = 20
        Me.Rb_EntireWorksheet.TabStop = True
        Me.Rb_EntireWorksheet.Text = "Entire Worksheet"
        Me.Rb_EntireWorksheet.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Enabled = False
        Me.Chk_SelectAll.Location = New System.Drawing.Point(74, 163)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 19
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'chkl_NumericCols
        '
        Me.chkl_NumericCols.CheckOnClick = True
        Me.chkl_NumericCols.Enabled = False
        Me.chkl_NumericCols.FormattingEnabled = True
        Me.chkl_NumericCols.Location = New System.Drawing.Point(74, 66)
        Me.chkl_NumericCols.Name = "chkl_NumericCols"
        Me.chkl_NumericCols.Size = New System.Drawing.Size(219, 94)
        Me.chkl_NumericCols.TabIndex = 18
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Enabled = False
        Me.Label2.Location = New System.Drawing.Point(14, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Select Column :"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Txt_ValueToSearch)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(328, 66)
        Me.GroupBox2.TabIndex = 32
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Enter Value to Search :"
        '
        'Txt_ValueToSearch
        '
        Me.Txt_ValueToSearch.Location = New System.Drawing.Point(18, 28)
        Me.Txt_ValueToSearch.Name = "Txt_ValueToSearch"
        Me.Txt_ValueToSearch.Size = New System.Drawing.Size(292, 20)
        Me.Txt_ValueToSearch.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(144, -1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 75
        Me.Label3.Text = "STEP 1:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Rb_Contains)
        Me.GroupBox3.Controls.Add(Me.Rb_EntireContents)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 272)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(328, 50)
        Me.GroupBox3.TabIndex = 24
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Select Options :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(144, -2)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 77
        Me.Label5.Text = "STEP 3:"
        '
        'Rb_Contains
        '
        Me.Rb_Contains.AutoSize = True
        Me.Rb_Contains.Checked = True
        Me.Rb_Contains.Location = New System.Drawing.Point(18, 19)
        Me.Rb_Contains.Name = "Rb_Contains"
        Me.Rb_Contains.Size = New System.Drawing.Size(119, 17)
        Me.Rb_Contains.TabIndex = 3
        Me.Rb_Contains.TabStop = True
        Me.Rb_Contains.Text = "Match Cell Contains"
        Me.Rb_Contains.UseVisualStyleBackColor = True
        '
        'Rb_EntireContents
        '
        Me.Rb_EntireContents.AutoSize = True
        Me.Rb_EntireContents.Location = New System.Drawing.Point(171, 19)
        Me.Rb_EntireContents.Name = "Rb_EntireContents"
        Me.Rb_EntireContents.Size = New System.Drawing.Size(150, 17)
        Me.Rb_EntireContents.TabIndex = 2
        Me.Rb_EntireContents.Text = "Match Entire Cell Contents"
        Me.Rb_EntireContents.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(1, 428)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Help.TabIndex = 9
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(254, 428)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 8
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Ok
        '
        Me.Btn_Ok.Location = New System.Drawing.Point(173, 428)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Ok.TabIndex = 7
        Me.Btn_Ok.Text = "OK"
        Me.Btn_Ok.UseVisualStyleBackColor = True
        '
        'Btn_SelectColor
        '
        Me.Btn_SelectColor.Location = New System.Drawing.Point(142, 347)
        Me.Btn_SelectColor.Name = "Btn_SelectColor"
        Me.Btn_SelectColor.Size = New System.Drawing.Size(85, 23)
        Me.Btn_SelectColor.TabIndex = 33
        Me.Btn_SelectColor.Text = "Select Colour"
        Me.Btn_SelectColor.UseVisualStyleBackColor = True
        '
        'Chk_SelectFilter
        '
        Me.Chk_SelectFilter.AutoSize = True
        Me.Chk_SelectFilter.Location = New System.Drawing.Point(106, 376)
        Me.Chk_SelectFilter.Name = "Chk_SelectFilter"
        Me.Chk_SelectFilter.Size = New System.Drawing.Size(127, 17)
        Me.Chk_SelectFilter.TabIndex = 34
        Me.Chk_SelectFilter.Text = "Filter based on colour"
        Me.Chk_SelectFilter.UseVisualStyleBackColor = True
        '
        'Cbo_FilterOn
        '
        Me.Cbo_FilterOn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_FilterOn.FormattingEnabled = True
        Me.Cbo_FilterOn.Location = New System.Drawing.Point(142, 396)
        Me.Cbo_FilterOn.Name = "Cbo_FilterOn"
        Me.Cbo_FilterOn.Size = New System.Drawing.Size(132, 21)
        Me.Cbo_FilterOn.TabIndex = 35
        Me.Cbo_FilterOn.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(106, 347)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 23)
        Me.PictureBox1.TabIndex = 36
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 347)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 37
        Me.Label1.Text = "Current Colour :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(149, 328)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 78
        Me.Label6.Text = "STEP 4:"
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(82, 428)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 79
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_HighlightSpecificValue
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(339, 456)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Cbo_FilterOn)
        Me.Controls.Add(Me.Chk_SelectFilter)
        Me.Controls.Add(Me.Btn_SelectColor)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_HighlightSpecificValue"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Specific Value(s)"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_SelectColumn As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_EntireWorksheet As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkl_NumericCols As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_ValueToSearch As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Ok As System.Windows.Forms.Button
    Friend WithEvents Rb_Contains As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_EntireContents As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_SelectColor As System.Windows.Forms.Button
    Friend WithEvents Chk_SelectFilter As System.Windows.Forms.CheckBox
    Friend WithEvents Cbo_FilterOn As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Btn_QuickTip As Button
End Class
