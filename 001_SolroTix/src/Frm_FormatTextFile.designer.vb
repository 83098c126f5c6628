<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_FormatTextFile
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_FormatTextFile))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cb_selectEmptycolumns = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.chkl_NumericCols = New System.Windows.Forms.CheckedListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cb_selectColumns = New System.Windows.Forms.ComboBox()
        Me.rb_DescendingOrder = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rb_AscendingOrder = New System.Windows.Forms.RadioButton()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Ok = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.grp_result = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.rb_NewMultipleColumns = New System.Windows.Forms.RadioButton()
        Me.rb_newColumn = New System.Windows.Forms.RadioButton()
        Me.rb_sameColumn = New System.Windows.Forms.RadioButton()
        Me.Grp_Concatenate = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbo_ConcatenateValue = New System.Windows.Forms.ComboBox()
        Me.tb_concatenateValue = New System.Windows.Forms.TextBox()
        Me.lbl_ColumnHeader = New System.Windows.Forms.Label()
        Me.txt_colHeader = New System.Windows.Forms.TextBox()
        Me.chk_removeBlankRows = New System.Windows.Forms.CheckBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Grp_NewCol = New System.Windows.Forms.GroupBox()
        Me.Chk_OrderBy = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grp_result.SuspendLayout()
        Me.Grp_Concatenate.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp_NewCol.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.cb_selectEmptycolumns)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Chk_SelectAll)
        Me.GroupBox1.Controls.Add(Me.chkl_NumericCols)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(393, 190)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Input :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(55, 143)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 76
        Me.Label6.Text = "STEP 2:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(40, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 75
        Me.Label7.Text = "STEP 1:"
        '
        'cb_selectEmptycolumns
        '
        Me.cb_selectEmptycolumns.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cb_selectEmptycolumns.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_selectEmptycolumns.FormattingEnabled = True
        Me.cb_selectEmptycolumns.Location = New System.Drawing.Point(136, 162)
        Me.cb_selectEmptycolumns.Name = "cb_selectEmptycolumns"
        Me.cb_selectEmptycolumns.Size = New System.Drawing.Size(211, 21)
        Me.cb_selectEmptycolumns.TabIndex = 24
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(55, 162)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 13)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Base Column :"
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(136, 134)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 21
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'chkl_NumericCols
        '
        Me.chkl_NumericCols.CheckOnClick = True
        Me.chkl_NumericCols.FormattingEnabled = True
        Me.chkl_NumericCols.Location = New System.Drawing.Point(136, 19)
        Me.chkl_NumericCols.Name = "chkl_NumericCols"
        Me.chkl_NumericCols.Size = New System.Drawing.Size(211, 109)
        Me.chkl_NumericCols.TabIndex = 20
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(40, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Select Columns :"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cb_selectColumns)
        Me.GroupBox2.Controls.Add(Me.rb_DescendingOrder)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.rb_AscendingOrder)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 387)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(393, 78)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Visible = False
        '
        'cb_selectColumns
        '
        Me.cb_selectColumns.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cb_selectColumns.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_selectColumns.FormattingEnabled = True
        Me.cb_selectColumns.Location = New System.Drawing.Point(136, 47)
        Me.cb_selectColumns.Name = "cb_selectColumns"
        Me.cb_selectColumns.Size = New System.Drawing.Size(211, 21)
        Me.cb_selectColumns.TabIndex = 10
        '
        'rb_DescendingOrder
        '
        Me.rb_DescendingOrder.AutoSize = True
        Me.rb_DescendingOrder.Location = New System.Drawing.Point(211, 16)
        Me.rb_DescendingOrder.Name = "rb_DescendingOrder"
        Me.rb_DescendingOrder.Size = New System.Drawing.Size(111, 17)
        Me.rb_DescendingOrder.TabIndex = 6
        Me.rb_DescendingOrder.Text = "Descending Order"
        Me.rb_DescendingOrder.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(70, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Based On :"
        '
        'rb_AscendingOrder
        '
        Me.rb_AscendingOrder.AutoSize = True
        Me.rb_AscendingOrder.Location = New System.Drawing.Point(73, 16)
        Me.rb_AscendingOrder.Name = "rb_AscendingOrder"
        Me.rb_AscendingOrder.Size = New System.Drawing.Size(104, 17)
        Me.rb_AscendingOrder.TabIndex = 5
        Me.rb_AscendingOrder.Text = "Ascending Order"
        Me.rb_AscendingOrder.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(3, 473)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Help.TabIndex = 12
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(321, 473)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 11
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Ok
        '
        Me.Btn_Ok.Location = New System.Drawing.Point(242, 473)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Ok.TabIndex = 10
        Me.Btn_Ok.Text = "OK"
        Me.Btn_Ok.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'grp_result
        '
        Me.grp_result.Controls.Add(Me.Label5)
        Me.grp_result.Controls.Add(Me.rb_NewMultipleColumns)
        Me.grp_result.Controls.Add(Me.rb_newColumn)
        Me.grp_result.Controls.Add(Me.rb_sameColumn)
        Me.grp_result.Location = New System.Drawing.Point(3, 199)
        Me.grp_result.Name = "grp_result"
        Me.grp_result.Size = New System.Drawing.Size(393, 76)
        Me.grp_result.TabIndex = 13
        Me.grp_result.TabStop = False
        Me.grp_result.Text = "Display Results :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(55, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 77
        Me.Label5.Text = "STEP 3:"
        '
        'rb_NewMultipleColumns
        '
        Me.rb_NewMultipleColumns.AutoSize = True
        Me.rb_NewMultipleColumns.Location = New System.Drawing.Point(126, 42)
        Me.rb_NewMultipleColumns.Name = "rb_NewMultipleColumns"
        Me.rb_NewMultipleColumns.Size = New System.Drawing.Size(103, 17)
        Me.rb_NewMultipleColumns.TabIndex = 4
        Me.rb_NewMultipleColumns.TabStop = True
        Me.rb_NewMultipleColumns.Text = "Multiple columns"
        Me.rb_NewMultipleColumns.UseVisualStyleBackColor = True
        '
        'rb_newColumn
        '
        Me.rb_newColumn.AutoSize = True
        Me.rb_newColumn.Location = New System.Drawing.Point(273, 19)
        Me.rb_newColumn.Name = "rb_newColumn"
        Me.rb_newColumn.Size = New System.Drawing.Size(115, 17)
        Me.rb_newColumn.TabIndex = 3
        Me.rb_newColumn.Text = "Add new column(s)"
        Me.rb_newColumn.UseVisualStyleBackColor = True
        '
        'rb_sameColumn
        '
        Me.rb_sameColumn.AutoSize = True
        Me.rb_sameColumn.Checked = True
        Me.rb_sameColumn.Location = New System.Drawing.Point(126, 19)
        Me.rb_sameColumn.Name = "rb_sameColumn"
        Me.rb_sameColumn.Size = New System.Drawing.Size(141, 17)
        Me.rb_sameColumn.TabIndex = 2
        Me.rb_sameColumn.TabStop = True
        Me.rb_sameColumn.Text = "Replace in same column"
        Me.rb_sameColumn.UseVisualStyleBackColor = True
        '
        'Grp_Concatenate
        '
        Me.Grp_Concatenate.Controls.Add(Me.Label9)
        Me.Grp_Concatenate.Controls.Add(Me.Label4)
        Me.Grp_Concatenate.Controls.Add(Me.cbo_ConcatenateValue)
        Me.Grp_Concatenate.Controls.Add(Me.tb_concatenateValue)
        Me.Grp_Concatenate.Location = New System.Drawing.Point(3, 299)
        Me.Grp_Concatenate.Name = "Grp_Concatenate"
        Me.Grp_Concatenate.Size = New System.Drawing.Size(393, 60)
        Me.Grp_Concatenate.TabIndex = 14
        Me.Grp_Concatenate.TabStop = False
        Me.Grp_Concatenate.Text = "Replace in same column :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(312, 31)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 13)
        Me.Label9.TabIndex = 38
        Me.Label9.Text = "(CUSTOMIZE)"
        Me.Label9.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 13)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "Separated By :"
        '
        'cbo_ConcatenateValue
        '
        Me.cbo_ConcatenateValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_ConcatenateValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_ConcatenateValue.FormattingEnabled = True
        Me.cbo_ConcatenateValue.Items.AddRange(New Object() {"Space", "Semi colon(;)", "Comma(,)", "Others"})
        Me.cbo_ConcatenateValue.Location = New System.Drawing.Point(96, 23)
        Me.cbo_ConcatenateValue.Name = "cbo_ConcatenateValue"
        Me.cbo_ConcatenateValue.Size = New System.Drawing.Size(131, 21)
        Me.cbo_ConcatenateValue.TabIndex = 9
        '
        'tb_concatenateValue
        '
        Me.tb_concatenateValue.Location = New System.Drawing.Point(241, 24)
        Me.tb_concatenateValue.Name = "tb_concatenateValue"
        Me.tb_concatenateValue.Size = New System.Drawing.Size(66, 20)
        Me.tb_concatenateValue.TabIndex = 8
        '
        'lbl_ColumnHeader
        '
        Me.lbl_ColumnHeader.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbl_ColumnHeader.AutoSize = True
        Me.lbl_ColumnHeader.Location = New System.Drawing.Point(23, 20)
        Me.lbl_ColumnHeader.Name = "lbl_ColumnHeader"
        Me.lbl_ColumnHeader.Size = New System.Drawing.Size(107, 13)
        Me.lbl_ColumnHeader.TabIndex = 26
        Me.lbl_ColumnHeader.Text = "Header Name (First) :"
        '
        'txt_colHeader
        '
        Me.txt_colHeader.Location = New System.Drawing.Point(136, 20)
        Me.txt_colHeader.Name = "txt_colHeader"
        Me.txt_colHeader.Size = New System.Drawing.Size(211, 20)
        Me.txt_colHeader.TabIndex = 25
        '
        'chk_removeBlankRows
        '
        Me.chk_removeBlankRows.AutoSize = True
        Me.chk_removeBlankRows.Checked = True
        Me.chk_removeBlankRows.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_removeBlankRows.Location = New System.Drawing.Point(3, 367)
        Me.chk_removeBlankRows.Name = "chk_removeBlankRows"
        Me.chk_removeBlankRows.Size = New System.Drawing.Size(126, 17)
        Me.chk_removeBlankRows.TabIndex = 22
        Me.chk_removeBlankRows.Text = "Remove Blank Rows"
        Me.chk_removeBlankRows.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Grp_NewCol
        '
        Me.Grp_NewCol.Controls.Add(Me.lbl_ColumnHeader)
        Me.Grp_NewCol.Controls.Add(Me.txt_colHeader)
        Me.Grp_NewCol.Location = New System.Drawing.Point(3, 299)
        Me.Grp_NewCol.Name = "Grp_NewCol"
        Me.Grp_NewCol.Size = New System.Drawing.Size(393, 60)
        Me.Grp_NewCol.TabIndex = 28
        Me.Grp_NewCol.TabStop = False
        Me.Grp_NewCol.Text = "New Column :"
        '
        'Chk_OrderBy
        '
        Me.Chk_OrderBy.AutoSize = True
        Me.Chk_OrderBy.Location = New System.Drawing.Point(139, 367)
        Me.Chk_OrderBy.Name = "Chk_OrderBy"
        Me.Chk_OrderBy.Size = New System.Drawing.Size(67, 17)
        Me.Chk_OrderBy.TabIndex = 29
        Me.Chk_OrderBy.Text = "Order By"
        Me.Chk_OrderBy.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(58, 281)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 78
        Me.Label8.Text = "STEP 4:"
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(84, 473)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 79
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_FormatTextFile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 500)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Chk_OrderBy)
        Me.Controls.Add(Me.chk_removeBlankRows)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grp_result)
        Me.Controls.Add(Me.Grp_Concatenate)
        Me.Controls.Add(Me.Grp_NewCol)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_FormatTextFile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Merge Multiple Cells"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grp_result.ResumeLayout(False)
        Me.grp_result.PerformLayout()
        Me.Grp_Concatenate.ResumeLayout(False)
        Me.Grp_Concatenate.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp_NewCol.ResumeLayout(False)
        Me.Grp_NewCol.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Ok As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkl_NumericCols As System.Windows.Forms.CheckedListBox
    Friend WithEvents rb_DescendingOrder As System.Windows.Forms.RadioButton
    Friend WithEvents rb_AscendingOrder As System.Windows.Forms.RadioButton
    Friend WithEvents grp_result As System.Windows.Forms.GroupBox
    Friend WithEvents rb_newColumn As System.Windows.Forms.RadioButton
    Friend WithEvents rb_sameColumn As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_Concatenate As System.Windows.Forms.GroupBox
    Friend WithEvents cbo_ConcatenateValue As System.Windows.Forms.ComboBox
    Friend WithEvents tb_concatenateValue As System.Windows.Forms.TextBox
    Friend WithEvents chk_removeBlankRows As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbl_ColumnHeader As System.Windows.Forms.Label
    Friend WithEvents txt_colHeader As System.Windows.Forms.TextBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents cb_selectColumns As System.Windows.Forms.ComboBox
    Friend WithEvents cb_selectEmptycolumns As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Grp_NewCol As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_OrderBy As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents rb_NewMultipleColumns As RadioButton
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Btn_QuickTip As Button
End Class
