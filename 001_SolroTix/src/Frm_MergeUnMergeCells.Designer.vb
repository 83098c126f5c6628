<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_MergeUnMergeCells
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_MergeUnMergeCells))
        Me.Rb_Merge = New System.Windows.Forms.RadioButton
        Me.Grp_EntireSheet = New System.Windows.Forms.GroupBox
        Me.Cbo_EntireAddDelimiters = New System.Windows.Forms.ComboBox
        Me.Chk_EntireSht_Delimiters = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Rb_MergeRows = New System.Windows.Forms.RadioButton
        Me.Rb_MergeColumns = New System.Windows.Forms.RadioButton
        Me.Txt_BasedOn = New System.Windows.Forms.TextBox
        Me.Grp_SelectCurrencyType = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Rb_Unmerge = New System.Windows.Forms.RadioButton
        Me.Btn_QuickTip = New System.Windows.Forms.Button
        Me.Btn_Help = New System.Windows.Forms.Button
        Me.Btn_Cancel = New System.Windows.Forms.Button
        Me.Btn_OK = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Rb_SelectedFields = New System.Windows.Forms.RadioButton
        Me.Rb_EntireWorksheet = New System.Windows.Forms.RadioButton
        Me.Grp_SelectedFlds = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Chk_SelectFlds = New System.Windows.Forms.CheckedListBox
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox
        Me.Grp_MergeBasedOn = New System.Windows.Forms.GroupBox
        Me.Cbo_AddDelimiters = New System.Windows.Forms.ComboBox
        Me.Chk_AddDelimiter = New System.Windows.Forms.CheckBox
        Me.Txt_Delimiters = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Grp_UnmergeOptions = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Chk_FillFromAbove = New System.Windows.Forms.CheckBox
        Me.Chk_Grouping = New System.Windows.Forms.CheckBox
        Me.Grp_EntireSheet.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Grp_SelectCurrencyType.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Grp_SelectedFlds.SuspendLayout()
        Me.Grp_MergeBasedOn.SuspendLayout()
        Me.Grp_UnmergeOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'Rb_Merge
        '
        Me.Rb_Merge.AutoSize = True
        Me.Rb_Merge.Checked = True
        Me.Rb_Merge.Location = New System.Drawing.Point(79, 18)
        Me.Rb_Merge.Name = "Rb_Merge"
        Me.Rb_Merge.Size = New System.Drawing.Size(55, 17)
        Me.Rb_Merge.TabIndex = 0
        Me.Rb_Merge.TabStop = True
        Me.Rb_Merge.Text = "Merge"
        Me.Rb_Merge.UseVisualStyleBackColor = True
        '
        'Grp_EntireSheet
        '
        Me.Grp_EntireSheet.Controls.Add(Me.Cbo_EntireAddDelimiters)
        Me.Grp_EntireSheet.Controls.Add(Me.Chk_EntireSht_Delimiters)
        Me.Grp_EntireSheet.Controls.Add(Me.Label6)
        Me.Grp_EntireSheet.Controls.Add(Me.Label8)
        Me.Grp_EntireSheet.Controls.Add(Me.GroupBox2)
        Me.Grp_EntireSheet.Controls.Add(Me.Txt_BasedOn)
        Me.Grp_EntireSheet.Location = New System.Drawing.Point(2, 106)
        Me.Grp_EntireSheet.Name = "Grp_EntireSheet"
        Me.Grp_EntireSheet.Size = New System.Drawing.Size(340, 254)
        Me.Grp_EntireSheet.TabIndex = 91
        Me.Grp_EntireSheet.TabStop = False
        Me.Grp_EntireSheet.Text = "Entire Sheet :"
        '
        'Cbo_EntireAddDelimiters
        '
        Me.Cbo_EntireAddDelimiters.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Cbo_EntireAddDelimiters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_EntireAddDelimiters.Enabled = False
        Me.Cbo_EntireAddDelimiters.FormattingEnabled = True
        Me.Cbo_EntireAddDelimiters.Items.AddRange(New Object() {"Semi colon(;)", "Colon(:)", "Hyphen(-)", "Slash(/)", "Back Slash(\)", "Comma(,)", "Space", "@", "Others"})
        Me.Cbo_EntireAddDelimiters.Location = New System.Drawing.Point(153, 139)
        Me.Cbo_EntireAddDelimiters.Name = "Cbo_EntireAddDelimiters"
        Me.Cbo_EntireAddDelimiters.Size = New System.Drawing.Size(142, 21)
        Me.Cbo_EntireAddDelimiters.TabIndex = 100
        '
        'Chk_EntireSht_Delimiters
        '
        Me.Chk_EntireSht_Delimiters.AutoSize = True
        Me.Chk_EntireSht_Delimiters.Location = New System.Drawing.Point(94, 110)
        Me.Chk_EntireSht_Delimiters.Name = "Chk_EntireSht_Delimiters"
        Me.Chk_EntireSht_Delimiters.Size = New System.Drawing.Size(201, 17)
        Me.Chk_EntireSht_Delimiters.TabIndex = 98
        Me.Chk_EntireSht_Delimiters.Text = "Merge / Unmerge Based on Delimiter"
        Me.Chk_EntireSht_Delimiters.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(10, 110)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 13)
        Me.Label6.TabIndex = 97
        Me.Label6.Text = "(CUSTOMIZE)"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(10, 23)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 96
        Me.Label8.Text = "STEP 3:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Rb_MergeRows)
        Me.GroupBox2.Controls.Add(Me.Rb_MergeColumns)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 47)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(322, 50)
        Me.GroupBox2.TabIndex = 94
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Merge Based On :"
        '
        'Rb_MergeRows
        '
        Me.Rb_MergeRows.AutoSize = True
        Me.Rb_MergeRows.Location = New System.Drawing.Point(196, 23)
        Me.Rb_MergeRows.Name = "Rb_MergeRows"
        Me.Rb_MergeRows.Size = New System.Drawing.Size(52, 17)
        Me.Rb_MergeRows.TabIndex = 1
        Me.Rb_MergeRows.Text = "Rows"
        Me.Rb_MergeRows.UseVisualStyleBackColor = True
        '
        'Rb_MergeColumns
        '
        Me.Rb_MergeColumns.AutoSize = True
        Me.Rb_MergeColumns.Checked = True
        Me.Rb_MergeColumns.Location = New System.Drawing.Point(67, 23)
        Me.Rb_MergeColumns.Name = "Rb_MergeColumns"
        Me.Rb_MergeColumns.Size = New System.Drawing.Size(65, 17)
        Me.Rb_MergeColumns.TabIndex = 0
        Me.Rb_MergeColumns.TabStop = True
        Me.Rb_MergeColumns.Text = "Columns"
        Me.Rb_MergeColumns.UseVisualStyleBackColor = True
        '
        'Txt_BasedOn
        '
        Me.Txt_BasedOn.Location = New System.Drawing.Point(153, 168)
        Me.Txt_BasedOn.MaxLength = 1
        Me.Txt_BasedOn.Name = "Txt_BasedOn"
        Me.Txt_BasedOn.Size = New System.Drawing.Size(73, 20)
        Me.Txt_BasedOn.TabIndex = 1
        '
        'Grp_SelectCurrencyType
        '
        Me.Grp_SelectCurrencyType.Controls.Add(Me.Label4)
        Me.Grp_SelectCurrencyType.Controls.Add(Me.Rb_Unmerge)
        Me.Grp_SelectCurrencyType.Controls.Add(Me.Rb_Merge)
        Me.Grp_SelectCurrencyType.Location = New System.Drawing.Point(2, 4)
        Me.Grp_SelectCurrencyType.Name = "Grp_SelectCurrencyType"
        Me.Grp_SelectCurrencyType.Size = New System.Drawing.Size(340, 45)
        Me.Grp_SelectCurrencyType.TabIndex = 92
        Me.Grp_SelectCurrencyType.TabStop = False
        Me.Grp_SelectCurrencyType.Text = "Select Option :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(10, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 99
        Me.Label4.Text = "STEP 1:"
        '
        'Rb_Unmerge
        '
        Me.Rb_Unmerge.AutoSize = True
        Me.Rb_Unmerge.Location = New System.Drawing.Point(205, 18)
        Me.Rb_Unmerge.Name = "Rb_Unmerge"
        Me.Rb_Unmerge.Size = New System.Drawing.Size(68, 17)
        Me.Rb_Unmerge.TabIndex = 1
        Me.Rb_Unmerge.Text = "Unmerge"
        Me.Rb_Unmerge.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(73, 364)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(65, 23)
        Me.Btn_QuickTip.TabIndex = 89
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(2, 364)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Help.TabIndex = 88
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(278, 364)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Cancel.TabIndex = 87
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(204, 364)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(65, 23)
        Me.Btn_OK.TabIndex = 86
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(2, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(340, 45)
        Me.GroupBox1.TabIndex = 90
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Option :"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Rb_SelectedFields)
        Me.GroupBox3.Controls.Add(Me.Rb_EntireWorksheet)
        Me.GroupBox3.Location = New System.Drawing.Point(2, 55)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(340, 45)
        Me.GroupBox3.TabIndex = 93
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Input Option :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(10, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 98
        Me.Label2.Text = "STEP 2:"
        '
        'Rb_SelectedFields
        '
        Me.Rb_SelectedFields.AutoSize = True
        Me.Rb_SelectedFields.Checked = True
        Me.Rb_SelectedFields.Location = New System.Drawing.Point(79, 19)
        Me.Rb_SelectedFields.Name = "Rb_SelectedFields"
        Me.Rb_SelectedFields.Size = New System.Drawing.Size(85, 17)
        Me.Rb_SelectedFields.TabIndex = 1
        Me.Rb_SelectedFields.TabStop = True
        Me.Rb_SelectedFields.Text = "Select Fields"
        Me.Rb_SelectedFields.UseVisualStyleBackColor = True
        '
        'Rb_EntireWorksheet
        '
        Me.Rb_EntireWorksheet.AutoSize = True
        Me.Rb_EntireWorksheet.Location = New System.Drawing.Point(205, 19)
        Me.Rb_EntireWorksheet.Name = "Rb_EntireWorksheet"
        Me.Rb_EntireWorksheet.Size = New System.Drawing.Size(83, 17)
        Me.Rb_EntireWorksheet.TabIndex = 0
        Me.Rb_EntireWorksheet.Text = "Entire Sheet"
        Me.Rb_EntireWorksheet.UseVisualStyleBackColor = True
        '
        'Grp_SelectedFlds
        '
        Me.Grp_SelectedFlds.Controls.Add(Me.Label7)
        Me.Grp_SelectedFlds.Controls.Add(Me.Chk_SelectFlds)
        Me.Grp_SelectedFlds.Controls.Add(Me.Chk_SelectAll)
        Me.Grp_SelectedFlds.Controls.Add(Me.Grp_MergeBasedOn)
        Me.Grp_SelectedFlds.Controls.Add(Me.Grp_UnmergeOptions)
        Me.Grp_SelectedFlds.Location = New System.Drawing.Point(2, 106)
        Me.Grp_SelectedFlds.Name = "Grp_SelectedFlds"
        Me.Grp_SelectedFlds.Size = New System.Drawing.Size(340, 254)
        Me.Grp_SelectedFlds.TabIndex = 95
        Me.Grp_SelectedFlds.TabStop = False
        Me.Grp_SelectedFlds.Text = "Select Fields :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(10, 21)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 98
        Me.Label7.Text = "STEP 3:"
        '
        'Chk_SelectFlds
        '
        Me.Chk_SelectFlds.CheckOnClick = True
        Me.Chk_SelectFlds.FormattingEnabled = True
        Me.Chk_SelectFlds.Location = New System.Drawing.Point(79, 21)
        Me.Chk_SelectFlds.Name = "Chk_SelectFlds"
        Me.Chk_SelectFlds.Size = New System.Drawing.Size(233, 139)
        Me.Chk_SelectFlds.TabIndex = 57
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(79, 166)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 58
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Grp_MergeBasedOn
        '
        Me.Grp_MergeBasedOn.Controls.Add(Me.Cbo_AddDelimiters)
        Me.Grp_MergeBasedOn.Controls.Add(Me.Chk_AddDelimiter)
        Me.Grp_MergeBasedOn.Controls.Add(Me.Txt_Delimiters)
        Me.Grp_MergeBasedOn.Controls.Add(Me.Label1)
        Me.Grp_MergeBasedOn.Location = New System.Drawing.Point(6, 183)
        Me.Grp_MergeBasedOn.Name = "Grp_MergeBasedOn"
        Me.Grp_MergeBasedOn.Size = New System.Drawing.Size(325, 65)
        Me.Grp_MergeBasedOn.TabIndex = 96
        Me.Grp_MergeBasedOn.TabStop = False
        '
        'Cbo_AddDelimiters
        '
        Me.Cbo_AddDelimiters.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Cbo_AddDelimiters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_AddDelimiters.Enabled = False
        Me.Cbo_AddDelimiters.FormattingEnabled = True
        Me.Cbo_AddDelimiters.Items.AddRange(New Object() {"Semi colon(;)", "Colon(:)", "Hyphen(-)", "Slash(/)", "Back Slash(\)", "Comma(,)", "Space", "@", "Others"})
        Me.Cbo_AddDelimiters.Location = New System.Drawing.Point(180, 15)
        Me.Cbo_AddDelimiters.Name = "Cbo_AddDelimiters"
        Me.Cbo_AddDelimiters.Size = New System.Drawing.Size(138, 21)
        Me.Cbo_AddDelimiters.TabIndex = 99
        '
        'Chk_AddDelimiter
        '
        Me.Chk_AddDelimiter.AutoSize = True
        Me.Chk_AddDelimiter.Location = New System.Drawing.Point(87, 17)
        Me.Chk_AddDelimiter.Name = "Chk_AddDelimiter"
        Me.Chk_AddDelimiter.Size = New System.Drawing.Size(88, 17)
        Me.Chk_AddDelimiter.TabIndex = 98
        Me.Chk_AddDelimiter.Text = "Add Delimiter"
        Me.Chk_AddDelimiter.UseVisualStyleBackColor = True
        '
        'Txt_Delimiters
        '
        Me.Txt_Delimiters.Enabled = False
        Me.Txt_Delimiters.Location = New System.Drawing.Point(180, 40)
        Me.Txt_Delimiters.MaxLength = 1
        Me.Txt_Delimiters.Name = "Txt_Delimiters"
        Me.Txt_Delimiters.Size = New System.Drawing.Size(73, 20)
        Me.Txt_Delimiters.TabIndex = 60
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(4, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 13)
        Me.Label1.TabIndex = 97
        Me.Label1.Text = "(CUSTOMIZE)"
        '
        'Grp_UnmergeOptions
        '
        Me.Grp_UnmergeOptions.Controls.Add(Me.Label9)
        Me.Grp_UnmergeOptions.Controls.Add(Me.Chk_FillFromAbove)
        Me.Grp_UnmergeOptions.Controls.Add(Me.Chk_Grouping)
        Me.Grp_UnmergeOptions.Location = New System.Drawing.Point(6, 184)
        Me.Grp_UnmergeOptions.Name = "Grp_UnmergeOptions"
        Me.Grp_UnmergeOptions.Size = New System.Drawing.Size(325, 64)
        Me.Grp_UnmergeOptions.TabIndex = 97
        Me.Grp_UnmergeOptions.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(4, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 98
        Me.Label9.Text = "STEP 4:"
        '
        'Chk_FillFromAbove
        '
        Me.Chk_FillFromAbove.AutoSize = True
        Me.Chk_FillFromAbove.Location = New System.Drawing.Point(180, 19)
        Me.Chk_FillFromAbove.Name = "Chk_FillFromAbove"
        Me.Chk_FillFromAbove.Size = New System.Drawing.Size(98, 17)
        Me.Chk_FillFromAbove.TabIndex = 1
        Me.Chk_FillFromAbove.Text = "Fill From Above"
        Me.Chk_FillFromAbove.UseVisualStyleBackColor = True
        '
        'Chk_Grouping
        '
        Me.Chk_Grouping.AutoSize = True
        Me.Chk_Grouping.Location = New System.Drawing.Point(70, 19)
        Me.Chk_Grouping.Name = "Chk_Grouping"
        Me.Chk_Grouping.Size = New System.Drawing.Size(69, 17)
        Me.Chk_Grouping.TabIndex = 0
        Me.Chk_Grouping.Text = "Grouping"
        Me.Chk_Grouping.UseVisualStyleBackColor = True
        '
        'Frm_MergeUnMergeCells
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(344, 391)
        Me.Controls.Add(Me.Grp_SelectCurrencyType)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Grp_SelectedFlds)
        Me.Controls.Add(Me.Grp_EntireSheet)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_MergeUnMergeCells"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Merge / Unmerge Cells"
        Me.Grp_EntireSheet.ResumeLayout(False)
        Me.Grp_EntireSheet.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Grp_SelectCurrencyType.ResumeLayout(False)
        Me.Grp_SelectCurrencyType.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Grp_SelectedFlds.ResumeLayout(False)
        Me.Grp_SelectedFlds.PerformLayout()
        Me.Grp_MergeBasedOn.ResumeLayout(False)
        Me.Grp_MergeBasedOn.PerformLayout()
        Me.Grp_UnmergeOptions.ResumeLayout(False)
        Me.Grp_UnmergeOptions.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Rb_Merge As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_EntireSheet As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_SelectCurrencyType As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Unmerge As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_SelectedFields As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_EntireWorksheet As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_MergeRows As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_MergeColumns As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_SelectedFlds As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SelectFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_BasedOn As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Delimiters As System.Windows.Forms.TextBox
    Friend WithEvents Grp_MergeBasedOn As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_UnmergeOptions As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_FillFromAbove As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Grouping As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Chk_AddDelimiter As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_EntireSht_Delimiters As System.Windows.Forms.CheckBox
    Friend WithEvents Cbo_AddDelimiters As System.Windows.Forms.ComboBox
    Friend WithEvents Cbo_EntireAddDelimiters As System.Windows.Forms.ComboBox
End Class
