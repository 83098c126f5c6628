<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_HighlightMispelledWords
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_HighlightMispelledWords))
        Me.Chk_SpellCheck = New System.Windows.Forms.CheckBox()
        Me.Btn_SelectColor = New System.Windows.Forms.Button()
        Me.chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chkl_NumericCols = New System.Windows.Forms.CheckedListBox()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Chk_SelectFilter = New System.Windows.Forms.CheckBox()
        Me.Cbo_FilterOn = New System.Windows.Forms.ComboBox()
        Me.Grp_Columns = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Grp_Range = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Txt_RangeTo = New System.Windows.Forms.TextBox()
        Me.Txt_RangeFrom = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Rb_SelectedRange = New System.Windows.Forms.RadioButton()
        Me.Rb_SelectedColumn = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Grp_Columns.SuspendLayout()
        Me.Grp_Range.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Chk_SpellCheck
        '
        Me.Chk_SpellCheck.AutoSize = True
        Me.Chk_SpellCheck.Location = New System.Drawing.Point(326, 301)
        Me.Chk_SpellCheck.Name = "Chk_SpellCheck"
        Me.Chk_SpellCheck.Size = New System.Drawing.Size(83, 17)
        Me.Chk_SpellCheck.TabIndex = 29
        Me.Chk_SpellCheck.Text = "Spell Check"
        Me.Chk_SpellCheck.UseVisualStyleBackColor = True
        Me.Chk_SpellCheck.Visible = False
        '
        'Btn_SelectColor
        '
        Me.Btn_SelectColor.Location = New System.Drawing.Point(227, 295)
        Me.Btn_SelectColor.Name = "Btn_SelectColor"
        Me.Btn_SelectColor.Size = New System.Drawing.Size(83, 23)
        Me.Btn_SelectColor.TabIndex = 28
        Me.Btn_SelectColor.Text = "Select Colour"
        Me.Btn_SelectColor.UseVisualStyleBackColor = True
        '
        'chk_SelectAll
        '
        Me.chk_SelectAll.AutoSize = True
        Me.chk_SelectAll.Location = New System.Drawing.Point(145, 167)
        Me.chk_SelectAll.Name = "chk_SelectAll"
        Me.chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.chk_SelectAll.TabIndex = 27
        Me.chk_SelectAll.Text = "Select All"
        Me.chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Chkl_NumericCols
        '
        Me.Chkl_NumericCols.CheckOnClick = True
        Me.Chkl_NumericCols.FormattingEnabled = True
        Me.Chkl_NumericCols.Location = New System.Drawing.Point(145, 37)
        Me.Chkl_NumericCols.Name = "Chkl_NumericCols"
        Me.Chkl_NumericCols.Size = New System.Drawing.Size(219, 124)
        Me.Chkl_NumericCols.TabIndex = 26
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(4, 377)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Help.TabIndex = 25
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(329, 377)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 24
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(248, 377)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.Btn_OK.TabIndex = 23
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(43, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 13)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Select Column :"
        '
        'Chk_SelectFilter
        '
        Me.Chk_SelectFilter.AutoSize = True
        Me.Chk_SelectFilter.Location = New System.Drawing.Point(186, 324)
        Me.Chk_SelectFilter.Name = "Chk_SelectFilter"
        Me.Chk_SelectFilter.Size = New System.Drawing.Size(127, 17)
        Me.Chk_SelectFilter.TabIndex = 30
        Me.Chk_SelectFilter.Text = "Filter based on colour"
        Me.Chk_SelectFilter.UseVisualStyleBackColor = True
        '
        'Cbo_FilterOn
        '
        Me.Cbo_FilterOn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_FilterOn.FormattingEnabled = True
        Me.Cbo_FilterOn.Location = New System.Drawing.Point(227, 347)
        Me.Cbo_FilterOn.Name = "Cbo_FilterOn"
        Me.Cbo_FilterOn.Size = New System.Drawing.Size(162, 21)
        Me.Cbo_FilterOn.TabIndex = 31
        Me.Cbo_FilterOn.Visible = False
        '
        'Grp_Columns
        '
        Me.Grp_Columns.Controls.Add(Me.Label1)
        Me.Grp_Columns.Controls.Add(Me.Label6)
        Me.Grp_Columns.Controls.Add(Me.Chkl_NumericCols)
        Me.Grp_Columns.Controls.Add(Me.chk_SelectAll)
        Me.Grp_Columns.Location = New System.Drawing.Point(7, 78)
        Me.Grp_Columns.Name = "Grp_Columns"
        Me.Grp_Columns.Size = New System.Drawing.Size(400, 210)
        Me.Grp_Columns.TabIndex = 32
        Me.Grp_Columns.TabStop = False
        Me.Grp_Columns.Text = "Based On Columns :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(25, 36)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 76
        Me.Label6.Text = "STEP 2:"
        '
        'Grp_Range
        '
        Me.Grp_Range.Controls.Add(Me.Label8)
        Me.Grp_Range.Controls.Add(Me.Txt_RangeTo)
        Me.Grp_Range.Controls.Add(Me.Txt_RangeFrom)
        Me.Grp_Range.Controls.Add(Me.Label2)
        Me.Grp_Range.Controls.Add(Me.Label3)
        Me.Grp_Range.Location = New System.Drawing.Point(7, 78)
        Me.Grp_Range.Name = "Grp_Range"
        Me.Grp_Range.Size = New System.Drawing.Size(400, 210)
        Me.Grp_Range.TabIndex = 33
        Me.Grp_Range.TabStop = False
        Me.Grp_Range.Text = "Based On Range :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(25, 36)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 77
        Me.Label8.Text = "STEP 2:"
        '
        'Txt_RangeTo
        '
        Me.Txt_RangeTo.Location = New System.Drawing.Point(183, 74)
        Me.Txt_RangeTo.Name = "Txt_RangeTo"
        Me.Txt_RangeTo.Size = New System.Drawing.Size(131, 20)
        Me.Txt_RangeTo.TabIndex = 43
        '
        'Txt_RangeFrom
        '
        Me.Txt_RangeFrom.Location = New System.Drawing.Point(183, 36)
        Me.Txt_RangeFrom.Name = "Txt_RangeFrom"
        Me.Txt_RangeFrom.Size = New System.Drawing.Size(131, 20)
        Me.Txt_RangeFrom.TabIndex = 42
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(95, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Range From :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(105, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = "Range To :"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Rb_SelectedRange)
        Me.GroupBox3.Controls.Add(Me.Rb_SelectedColumn)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Location = New System.Drawing.Point(7, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(400, 63)
        Me.GroupBox3.TabIndex = 34
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Select Options :"
        '
        'Rb_SelectedRange
        '
        Me.Rb_SelectedRange.AutoSize = True
        Me.Rb_SelectedRange.Checked = True
        Me.Rb_SelectedRange.Location = New System.Drawing.Point(92, 27)
        Me.Rb_SelectedRange.Name = "Rb_SelectedRange"
        Me.Rb_SelectedRange.Size = New System.Drawing.Size(102, 17)
        Me.Rb_SelectedRange.TabIndex = 35
        Me.Rb_SelectedRange.TabStop = True
        Me.Rb_SelectedRange.Text = "Selected Range"
        Me.Rb_SelectedRange.UseVisualStyleBackColor = True
        '
        'Rb_SelectedColumn
        '
        Me.Rb_SelectedColumn.AutoSize = True
        Me.Rb_SelectedColumn.Location = New System.Drawing.Point(210, 27)
        Me.Rb_SelectedColumn.Name = "Rb_SelectedColumn"
        Me.Rb_SelectedColumn.Size = New System.Drawing.Size(113, 17)
        Me.Rb_SelectedColumn.TabIndex = 36
        Me.Rb_SelectedColumn.Text = "Selected Columns "
        Me.Rb_SelectedColumn.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(25, 29)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 75
        Me.Label7.Text = "STEP 1:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(186, 295)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 23)
        Me.PictureBox1.TabIndex = 37
        Me.PictureBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(91, 295)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 13)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "Current Colour :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(32, 295)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 77
        Me.Label5.Text = "STEP 3:"
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(85, 377)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 78
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_HighlightMispelledWords
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(414, 406)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Cbo_FilterOn)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Chk_SelectFilter)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_SelectColor)
        Me.Controls.Add(Me.Chk_SpellCheck)
        Me.Controls.Add(Me.Grp_Range)
        Me.Controls.Add(Me.Grp_Columns)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_HighlightMispelledWords"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Misspelled Words"
        Me.Grp_Columns.ResumeLayout(False)
        Me.Grp_Columns.PerformLayout()
        Me.Grp_Range.ResumeLayout(False)
        Me.Grp_Range.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Chk_SpellCheck As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_SelectColor As System.Windows.Forms.Button
    Friend WithEvents chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chkl_NumericCols As System.Windows.Forms.CheckedListBox
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Chk_SelectFilter As System.Windows.Forms.CheckBox
    Friend WithEvents Cbo_FilterOn As System.Windows.Forms.ComboBox
    Friend WithEvents Grp_Columns As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_Range As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_RangeTo As System.Windows.Forms.TextBox
    Friend WithEvents Txt_RangeFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_SelectedRange As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SelectedColumn As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
