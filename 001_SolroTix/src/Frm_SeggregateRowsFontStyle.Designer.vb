<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SeggregateRowsFontStyle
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_SeggregateRowsFontStyle))
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.btn_HarmoniseSheet = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.chkl_Selectfontsize = New System.Windows.Forms.CheckedListBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btn_SelectFormat = New System.Windows.Forms.Button
        Me.chkl_selectFontStyle = New System.Windows.Forms.CheckedListBox
        Me.chkl_selectColumns = New System.Windows.Forms.CheckedListBox
        Me.chk_selectAllcolumns = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.rb_differentColumn = New System.Windows.Forms.RadioButton
        Me.rb_SameColumn = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lbl_WorksheetName = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txt_name = New System.Windows.Forms.TextBox
        Me.rb_NewWorksheet = New System.Windows.Forms.RadioButton
        Me.rb_NewColumns = New System.Windows.Forms.RadioButton
        Me.rb_NewRows = New System.Windows.Forms.RadioButton
        Me.grp_SortData = New System.Windows.Forms.GroupBox
        Me.lbl_basedOn = New System.Windows.Forms.Label
        Me.cb_selectColumns = New System.Windows.Forms.ComboBox
        Me.rb_Descending = New System.Windows.Forms.RadioButton
        Me.rb_Ascending = New System.Windows.Forms.RadioButton
        Me.chk_Sort = New System.Windows.Forms.CheckBox
        Me.chk_DeleteEmptyRows = New System.Windows.Forms.CheckBox
        Me.Btn_Help = New System.Windows.Forms.Button
        Me.Btn_Cancel = New System.Windows.Forms.Button
        Me.Btn_Ok = New System.Windows.Forms.Button
        Me.chk_RetainFooter = New System.Windows.Forms.CheckBox
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.chk_FillFromAbove = New System.Windows.Forms.CheckBox
        Me.Btn_QuickTip = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grp_SortData.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(61, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(147, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select columns to seggregate"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.btn_HarmoniseSheet)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.chkl_Selectfontsize)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.btn_SelectFormat)
        Me.GroupBox1.Controls.Add(Me.chkl_selectFontStyle)
        Me.GroupBox1.Controls.Add(Me.chkl_selectColumns)
        Me.GroupBox1.Controls.Add(Me.chk_selectAllcolumns)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(532, 215)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Input"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(351, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 80
        Me.Label7.Text = "STEP 3:"
        '
        'btn_HarmoniseSheet
        '
        Me.btn_HarmoniseSheet.Location = New System.Drawing.Point(23, 19)
        Me.btn_HarmoniseSheet.Name = "btn_HarmoniseSheet"
        Me.btn_HarmoniseSheet.Size = New System.Drawing.Size(125, 23)
        Me.btn_HarmoniseSheet.TabIndex = 26
        Me.btn_HarmoniseSheet.Text = "Harmonise Worksheet"
        Me.btn_HarmoniseSheet.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(227, 94)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 79
        Me.Label8.Text = "STEP 2:"
        '
        'chkl_Selectfontsize
        '
        Me.chkl_Selectfontsize.CheckOnClick = True
        Me.chkl_Selectfontsize.Enabled = False
        Me.chkl_Selectfontsize.FormattingEnabled = True
        Me.chkl_Selectfontsize.Location = New System.Drawing.Point(405, 77)
        Me.chkl_Selectfontsize.Name = "chkl_Selectfontsize"
        Me.chkl_Selectfontsize.Size = New System.Drawing.Size(91, 94)
        Me.chkl_Selectfontsize.TabIndex = 25
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(7, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 78
        Me.Label9.Text = "STEP 1:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Enabled = False
        Me.Label3.Location = New System.Drawing.Point(402, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Font size"
        '
        'btn_SelectFormat
        '
        Me.btn_SelectFormat.Enabled = False
        Me.btn_SelectFormat.Location = New System.Drawing.Point(215, 112)
        Me.btn_SelectFormat.Name = "btn_SelectFormat"
        Me.btn_SelectFormat.Size = New System.Drawing.Size(75, 37)
        Me.btn_SelectFormat.TabIndex = 23
        Me.btn_SelectFormat.Text = "Select Format"
        Me.btn_SelectFormat.UseVisualStyleBackColor = True
        '
        'chkl_selectFontStyle
        '
        Me.chkl_selectFontStyle.CheckOnClick = True
        Me.chkl_selectFontStyle.Enabled = False
        Me.chkl_selectFontStyle.FormattingEnabled = True
        Me.chkl_selectFontStyle.Location = New System.Drawing.Point(299, 77)
        Me.chkl_selectFontStyle.Name = "chkl_selectFontStyle"
        Me.chkl_selectFontStyle.Size = New System.Drawing.Size(94, 94)
        Me.chkl_selectFontStyle.TabIndex = 22
        '
        'chkl_selectColumns
        '
        Me.chkl_selectColumns.CheckOnClick = True
        Me.chkl_selectColumns.FormattingEnabled = True
        Me.chkl_selectColumns.Location = New System.Drawing.Point(23, 77)
        Me.chkl_selectColumns.Name = "chkl_selectColumns"
        Me.chkl_selectColumns.Size = New System.Drawing.Size(186, 109)
        Me.chkl_selectColumns.TabIndex = 21
        '
        'chk_selectAllcolumns
        '
        Me.chk_selectAllcolumns.AutoSize = True
        Me.chk_selectAllcolumns.Location = New System.Drawing.Point(23, 192)
        Me.chk_selectAllcolumns.Name = "chk_selectAllcolumns"
        Me.chk_selectAllcolumns.Size = New System.Drawing.Size(70, 17)
        Me.chk_selectAllcolumns.TabIndex = 4
        Me.chk_selectAllcolumns.Text = "Select All"
        Me.chk_selectAllcolumns.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Enabled = False
        Me.Label2.Location = New System.Drawing.Point(296, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Font style "
        '
        'rb_differentColumn
        '
        Me.rb_differentColumn.AutoSize = True
        Me.rb_differentColumn.Location = New System.Drawing.Point(29, 54)
        Me.rb_differentColumn.Name = "rb_differentColumn"
        Me.rb_differentColumn.Size = New System.Drawing.Size(369, 17)
        Me.rb_differentColumn.TabIndex = 30
        Me.rb_differentColumn.Text = "Different Column(s) (Segregate multiple formats types in different columns)"
        Me.rb_differentColumn.UseVisualStyleBackColor = True
        '
        'rb_SameColumn
        '
        Me.rb_SameColumn.AutoSize = True
        Me.rb_SameColumn.Checked = True
        Me.rb_SameColumn.Location = New System.Drawing.Point(29, 26)
        Me.rb_SameColumn.Name = "rb_SameColumn"
        Me.rb_SameColumn.Size = New System.Drawing.Size(327, 17)
        Me.rb_SameColumn.TabIndex = 29
        Me.rb_SameColumn.TabStop = True
        Me.rb_SameColumn.Text = "Same Column (Segregate multiple formats types in same column)"
        Me.rb_SameColumn.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lbl_WorksheetName)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txt_name)
        Me.GroupBox2.Controls.Add(Me.rb_NewWorksheet)
        Me.GroupBox2.Controls.Add(Me.rb_NewColumns)
        Me.GroupBox2.Controls.Add(Me.rb_NewRows)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 311)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(532, 77)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Move Segregated Rows to :"
        '
        'lbl_WorksheetName
        '
        Me.lbl_WorksheetName.AutoSize = True
        Me.lbl_WorksheetName.Location = New System.Drawing.Point(87, 49)
        Me.lbl_WorksheetName.Name = "lbl_WorksheetName"
        Me.lbl_WorksheetName.Size = New System.Drawing.Size(90, 13)
        Me.lbl_WorksheetName.TabIndex = 5
        Me.lbl_WorksheetName.Text = "Worksheet Name"
        Me.lbl_WorksheetName.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(26, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 76
        Me.Label4.Text = "STEP 5:"
        '
        'txt_name
        '
        Me.txt_name.Location = New System.Drawing.Point(199, 46)
        Me.txt_name.Name = "txt_name"
        Me.txt_name.Size = New System.Drawing.Size(179, 20)
        Me.txt_name.TabIndex = 3
        Me.txt_name.Visible = False
        '
        'rb_NewWorksheet
        '
        Me.rb_NewWorksheet.AutoSize = True
        Me.rb_NewWorksheet.Location = New System.Drawing.Point(322, 19)
        Me.rb_NewWorksheet.Name = "rb_NewWorksheet"
        Me.rb_NewWorksheet.Size = New System.Drawing.Size(102, 17)
        Me.rb_NewWorksheet.TabIndex = 2
        Me.rb_NewWorksheet.Text = "New Worksheet"
        Me.rb_NewWorksheet.UseVisualStyleBackColor = True
        '
        'rb_NewColumns
        '
        Me.rb_NewColumns.AutoSize = True
        Me.rb_NewColumns.Checked = True
        Me.rb_NewColumns.Location = New System.Drawing.Point(199, 19)
        Me.rb_NewColumns.Name = "rb_NewColumns"
        Me.rb_NewColumns.Size = New System.Drawing.Size(90, 17)
        Me.rb_NewColumns.TabIndex = 1
        Me.rb_NewColumns.TabStop = True
        Me.rb_NewColumns.Text = "New Columns"
        Me.rb_NewColumns.UseVisualStyleBackColor = True
        '
        'rb_NewRows
        '
        Me.rb_NewRows.AutoSize = True
        Me.rb_NewRows.Location = New System.Drawing.Point(90, 19)
        Me.rb_NewRows.Name = "rb_NewRows"
        Me.rb_NewRows.Size = New System.Drawing.Size(77, 17)
        Me.rb_NewRows.TabIndex = 0
        Me.rb_NewRows.Text = "New Rows"
        Me.rb_NewRows.UseVisualStyleBackColor = True
        '
        'grp_SortData
        '
        Me.grp_SortData.Controls.Add(Me.lbl_basedOn)
        Me.grp_SortData.Controls.Add(Me.cb_selectColumns)
        Me.grp_SortData.Controls.Add(Me.rb_Descending)
        Me.grp_SortData.Controls.Add(Me.rb_Ascending)
        Me.grp_SortData.Controls.Add(Me.chk_Sort)
        Me.grp_SortData.Location = New System.Drawing.Point(195, 398)
        Me.grp_SortData.Name = "grp_SortData"
        Me.grp_SortData.Size = New System.Drawing.Size(341, 84)
        Me.grp_SortData.TabIndex = 3
        Me.grp_SortData.TabStop = False
        Me.grp_SortData.Text = "Sort data :"
        Me.grp_SortData.Visible = False
        '
        'lbl_basedOn
        '
        Me.lbl_basedOn.AutoSize = True
        Me.lbl_basedOn.Enabled = False
        Me.lbl_basedOn.Location = New System.Drawing.Point(20, 47)
        Me.lbl_basedOn.Name = "lbl_basedOn"
        Me.lbl_basedOn.Size = New System.Drawing.Size(57, 13)
        Me.lbl_basedOn.TabIndex = 12
        Me.lbl_basedOn.Text = "Based On "
        '
        'cb_selectColumns
        '
        Me.cb_selectColumns.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cb_selectColumns.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_selectColumns.Enabled = False
        Me.cb_selectColumns.FormattingEnabled = True
        Me.cb_selectColumns.Location = New System.Drawing.Point(95, 50)
        Me.cb_selectColumns.Name = "cb_selectColumns"
        Me.cb_selectColumns.Size = New System.Drawing.Size(156, 21)
        Me.cb_selectColumns.TabIndex = 11
        '
        'rb_Descending
        '
        Me.rb_Descending.AutoSize = True
        Me.rb_Descending.Enabled = False
        Me.rb_Descending.Location = New System.Drawing.Point(203, 17)
        Me.rb_Descending.Name = "rb_Descending"
        Me.rb_Descending.Size = New System.Drawing.Size(106, 17)
        Me.rb_Descending.TabIndex = 3
        Me.rb_Descending.Text = "Decending Order"
        Me.rb_Descending.UseVisualStyleBackColor = True
        '
        'rb_Ascending
        '
        Me.rb_Ascending.AutoSize = True
        Me.rb_Ascending.Checked = True
        Me.rb_Ascending.Enabled = False
        Me.rb_Ascending.Location = New System.Drawing.Point(95, 17)
        Me.rb_Ascending.Name = "rb_Ascending"
        Me.rb_Ascending.Size = New System.Drawing.Size(104, 17)
        Me.rb_Ascending.TabIndex = 2
        Me.rb_Ascending.TabStop = True
        Me.rb_Ascending.Text = "Ascending Order"
        Me.rb_Ascending.UseVisualStyleBackColor = True
        '
        'chk_Sort
        '
        Me.chk_Sort.AutoSize = True
        Me.chk_Sort.Location = New System.Drawing.Point(23, 18)
        Me.chk_Sort.Name = "chk_Sort"
        Me.chk_Sort.Size = New System.Drawing.Size(45, 17)
        Me.chk_Sort.TabIndex = 0
        Me.chk_Sort.Text = "Sort"
        Me.chk_Sort.UseVisualStyleBackColor = True
        '
        'chk_DeleteEmptyRows
        '
        Me.chk_DeleteEmptyRows.AutoSize = True
        Me.chk_DeleteEmptyRows.Checked = True
        Me.chk_DeleteEmptyRows.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_DeleteEmptyRows.Location = New System.Drawing.Point(38, 400)
        Me.chk_DeleteEmptyRows.Name = "chk_DeleteEmptyRows"
        Me.chk_DeleteEmptyRows.Size = New System.Drawing.Size(119, 17)
        Me.chk_DeleteEmptyRows.TabIndex = 4
        Me.chk_DeleteEmptyRows.Text = "Delete Empty Rows"
        Me.chk_DeleteEmptyRows.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(4, 488)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Help.TabIndex = 15
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(461, 488)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 14
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Ok
        '
        Me.Btn_Ok.Location = New System.Drawing.Point(371, 488)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Ok.TabIndex = 13
        Me.Btn_Ok.Text = "OK"
        Me.Btn_Ok.UseVisualStyleBackColor = True
        '
        'chk_RetainFooter
        '
        Me.chk_RetainFooter.AutoSize = True
        Me.chk_RetainFooter.Checked = True
        Me.chk_RetainFooter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_RetainFooter.Location = New System.Drawing.Point(38, 428)
        Me.chk_RetainFooter.Name = "chk_RetainFooter"
        Me.chk_RetainFooter.Size = New System.Drawing.Size(90, 17)
        Me.chk_RetainFooter.TabIndex = 16
        Me.chk_RetainFooter.Text = "Retain Footer"
        Me.chk_RetainFooter.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Current Name"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "New Name"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rb_differentColumn)
        Me.GroupBox4.Controls.Add(Me.rb_SameColumn)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Location = New System.Drawing.Point(4, 221)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(532, 86)
        Me.GroupBox4.TabIndex = 17
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Segregate multiple formats in:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(188, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 75
        Me.Label6.Text = "STEP 4:"
        '
        'chk_FillFromAbove
        '
        Me.chk_FillFromAbove.AutoSize = True
        Me.chk_FillFromAbove.Location = New System.Drawing.Point(38, 454)
        Me.chk_FillFromAbove.Name = "chk_FillFromAbove"
        Me.chk_FillFromAbove.Size = New System.Drawing.Size(94, 17)
        Me.chk_FillFromAbove.TabIndex = 18
        Me.chk_FillFromAbove.Text = "Fill from above"
        Me.chk_FillFromAbove.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(85, 488)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_SeggregateRowsFontStyle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(542, 516)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.chk_FillFromAbove)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.chk_RetainFooter)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.chk_DeleteEmptyRows)
        Me.Controls.Add(Me.grp_SortData)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_SeggregateRowsFontStyle"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Segregate Cells - Font Style"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grp_SortData.ResumeLayout(False)
        Me.grp_SortData.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chk_selectAllcolumns As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkl_selectFontStyle As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkl_selectColumns As System.Windows.Forms.CheckedListBox
    Friend WithEvents btn_SelectFormat As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_NewWorksheet As System.Windows.Forms.RadioButton
    Friend WithEvents rb_NewColumns As System.Windows.Forms.RadioButton
    Friend WithEvents rb_NewRows As System.Windows.Forms.RadioButton
    Friend WithEvents grp_SortData As System.Windows.Forms.GroupBox
    Friend WithEvents rb_Descending As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Ascending As System.Windows.Forms.RadioButton
    Friend WithEvents chk_Sort As System.Windows.Forms.CheckBox
    Friend WithEvents chk_DeleteEmptyRows As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_WorksheetName As System.Windows.Forms.Label
    Friend WithEvents txt_name As System.Windows.Forms.TextBox
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Ok As System.Windows.Forms.Button
    Friend WithEvents lbl_basedOn As System.Windows.Forms.Label
    Friend WithEvents cb_selectColumns As System.Windows.Forms.ComboBox
    Friend WithEvents chkl_Selectfontsize As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chk_RetainFooter As System.Windows.Forms.CheckBox
    Friend WithEvents btn_HarmoniseSheet As System.Windows.Forms.Button
    Friend WithEvents rb_differentColumn As System.Windows.Forms.RadioButton
    Friend WithEvents rb_SameColumn As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chk_FillFromAbove As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
