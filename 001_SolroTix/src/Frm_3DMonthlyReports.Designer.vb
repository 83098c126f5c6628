<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_3DMonthlyReports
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_3DMonthlyReports))
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Cbo_NumericFld = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Cbo_CharacterFlds = New System.Windows.Forms.ComboBox()
        Me.lblNumericFieldstoTotal = New System.Windows.Forms.Label()
        Me.Cbo_DateFlds = New System.Windows.Forms.ComboBox()
        Me.lblAgingField = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TopLast = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Chk_PivotResults = New System.Windows.Forms.CheckBox()
        Me.Chk_ColumnTotal = New System.Windows.Forms.CheckBox()
        Me.Chk_RowTotal = New System.Windows.Forms.CheckBox()
        Me.tabDataTopLast = New System.Windows.Forms.CustomTabControl()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Txt_SumOfDays = New System.Windows.Forms.TextBox()
        Me.Rb_DayOfYear = New System.Windows.Forms.RadioButton()
        Me.Rb_Weekly = New System.Windows.Forms.RadioButton()
        Me.Rb_Monthly = New System.Windows.Forms.RadioButton()
        Me.Rb_SumOfDays = New System.Windows.Forms.RadioButton()
        Me.Rb_Year = New System.Windows.Forms.RadioButton()
        Me.Rb_Quarter = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.TopLast.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tabDataTopLast.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'buttonOK
        '
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(257, 288)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(75, 25)
        Me.buttonOK.TabIndex = 24
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.Cbo_NumericFld)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Cbo_CharacterFlds)
        Me.GroupBox1.Controls.Add(Me.lblNumericFieldstoTotal)
        Me.GroupBox1.Controls.Add(Me.Cbo_DateFlds)
        Me.GroupBox1.Controls.Add(Me.lblAgingField)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(393, 122)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Field for Monthly Report :"
        '
        'Cbo_NumericFld
        '
        Me.Cbo_NumericFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_NumericFld.FormattingEnabled = True
        Me.Cbo_NumericFld.Location = New System.Drawing.Point(169, 89)
        Me.Cbo_NumericFld.Name = "Cbo_NumericFld"
        Me.Cbo_NumericFld.Size = New System.Drawing.Size(191, 21)
        Me.Cbo_NumericFld.TabIndex = 24
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(38, 89)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 13)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Select Numeric Field :"
        '
        'Cbo_CharacterFlds
        '
        Me.Cbo_CharacterFlds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_CharacterFlds.FormattingEnabled = True
        Me.Cbo_CharacterFlds.Location = New System.Drawing.Point(169, 56)
        Me.Cbo_CharacterFlds.Name = "Cbo_CharacterFlds"
        Me.Cbo_CharacterFlds.Size = New System.Drawing.Size(191, 21)
        Me.Cbo_CharacterFlds.TabIndex = 22
        '
        'lblNumericFieldstoTotal
        '
        Me.lblNumericFieldstoTotal.AutoSize = True
        Me.lblNumericFieldstoTotal.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNumericFieldstoTotal.Location = New System.Drawing.Point(31, 56)
        Me.lblNumericFieldstoTotal.Name = "lblNumericFieldstoTotal"
        Me.lblNumericFieldstoTotal.Size = New System.Drawing.Size(117, 13)
        Me.lblNumericFieldstoTotal.TabIndex = 21
        Me.lblNumericFieldstoTotal.Text = "Select Character Field :"
        '
        'Cbo_DateFlds
        '
        Me.Cbo_DateFlds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_DateFlds.FormattingEnabled = True
        Me.Cbo_DateFlds.Location = New System.Drawing.Point(169, 23)
        Me.Cbo_DateFlds.Name = "Cbo_DateFlds"
        Me.Cbo_DateFlds.Size = New System.Drawing.Size(191, 21)
        Me.Cbo_DateFlds.TabIndex = 8
        '
        'lblAgingField
        '
        Me.lblAgingField.AutoSize = True
        Me.lblAgingField.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAgingField.Location = New System.Drawing.Point(54, 23)
        Me.lblAgingField.Name = "lblAgingField"
        Me.lblAgingField.Size = New System.Drawing.Size(94, 13)
        Me.lblAgingField.TabIndex = 7
        Me.lblAgingField.Text = "Select Date Field :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(369, 352)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 13)
        Me.Label2.TabIndex = 6
        '
        'TopLast
        '
        Me.TopLast.AccessibleName = "tabCtrlTopLast"
        Me.TopLast.BackColor = System.Drawing.SystemColors.Control
        Me.TopLast.Controls.Add(Me.GroupBox3)
        Me.TopLast.Controls.Add(Me.GroupBox2)
        Me.TopLast.Controls.Add(Me.GroupBox1)
        Me.TopLast.Location = New System.Drawing.Point(4, 27)
        Me.TopLast.Name = "TopLast"
        Me.TopLast.Padding = New System.Windows.Forms.Padding(3)
        Me.TopLast.Size = New System.Drawing.Size(404, 253)
        Me.TopLast.TabIndex = 0
        Me.TopLast.Text = "Input"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Chk_PivotResults)
        Me.GroupBox2.Controls.Add(Me.Chk_ColumnTotal)
        Me.GroupBox2.Controls.Add(Me.Chk_RowTotal)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 134)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(393, 46)
        Me.GroupBox2.TabIndex = 88
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Display Options :"
        '
        'Chk_PivotResults
        '
        Me.Chk_PivotResults.AutoSize = True
        Me.Chk_PivotResults.Location = New System.Drawing.Point(262, 20)
        Me.Chk_PivotResults.Name = "Chk_PivotResults"
        Me.Chk_PivotResults.Size = New System.Drawing.Size(88, 17)
        Me.Chk_PivotResults.TabIndex = 86
        Me.Chk_PivotResults.Text = "Pivot Results"
        Me.Chk_PivotResults.UseVisualStyleBackColor = True
        '
        'Chk_ColumnTotal
        '
        Me.Chk_ColumnTotal.AutoSize = True
        Me.Chk_ColumnTotal.Checked = True
        Me.Chk_ColumnTotal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_ColumnTotal.Location = New System.Drawing.Point(149, 20)
        Me.Chk_ColumnTotal.Name = "Chk_ColumnTotal"
        Me.Chk_ColumnTotal.Size = New System.Drawing.Size(88, 17)
        Me.Chk_ColumnTotal.TabIndex = 3
        Me.Chk_ColumnTotal.Text = "Column Total"
        Me.Chk_ColumnTotal.UseVisualStyleBackColor = True
        '
        'Chk_RowTotal
        '
        Me.Chk_RowTotal.AutoSize = True
        Me.Chk_RowTotal.Checked = True
        Me.Chk_RowTotal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_RowTotal.Location = New System.Drawing.Point(50, 20)
        Me.Chk_RowTotal.Name = "Chk_RowTotal"
        Me.Chk_RowTotal.Size = New System.Drawing.Size(75, 17)
        Me.Chk_RowTotal.TabIndex = 2
        Me.Chk_RowTotal.Text = "Row Total"
        Me.Chk_RowTotal.UseVisualStyleBackColor = True
        '
        'tabDataTopLast
        '
        Me.tabDataTopLast.Controls.Add(Me.TopLast)
        Me.tabDataTopLast.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.tabDataTopLast.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabDataTopLast.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabDataTopLast.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabDataTopLast.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabDataTopLast.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabDataTopLast.DisplayStyleProvider.FocusTrack = False
        Me.tabDataTopLast.DisplayStyleProvider.HotTrack = True
        Me.tabDataTopLast.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabDataTopLast.DisplayStyleProvider.Opacity = 1.0!
        Me.tabDataTopLast.DisplayStyleProvider.Overlap = 16
        Me.tabDataTopLast.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabDataTopLast.DisplayStyleProvider.Radius = 16
        Me.tabDataTopLast.DisplayStyleProvider.ShowTabCloser = False
        Me.tabDataTopLast.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabDataTopLast.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabDataTopLast.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabDataTopLast.HotTrack = True
        Me.tabDataTopLast.Location = New System.Drawing.Point(2, 2)
        Me.tabDataTopLast.Name = "tabDataTopLast"
        Me.tabDataTopLast.SelectedIndex = 0
        Me.tabDataTopLast.Size = New System.Drawing.Size(412, 284)
        Me.tabDataTopLast.TabIndex = 22
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(337, 288)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(75, 25)
        Me.buttonCancel.TabIndex = 25
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Rb_SumOfDays)
        Me.GroupBox3.Controls.Add(Me.Rb_Year)
        Me.GroupBox3.Controls.Add(Me.Rb_Quarter)
        Me.GroupBox3.Controls.Add(Me.Rb_Monthly)
        Me.GroupBox3.Controls.Add(Me.Rb_Weekly)
        Me.GroupBox3.Controls.Add(Me.Rb_DayOfYear)
        Me.GroupBox3.Controls.Add(Me.Txt_SumOfDays)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 186)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(393, 65)
        Me.GroupBox3.TabIndex = 89
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Result Options :"
        '
        'Txt_SumOfDays
        '
        Me.Txt_SumOfDays.Location = New System.Drawing.Point(327, 40)
        Me.Txt_SumOfDays.Name = "Txt_SumOfDays"
        Me.Txt_SumOfDays.Size = New System.Drawing.Size(61, 20)
        Me.Txt_SumOfDays.TabIndex = 94
        Me.Txt_SumOfDays.Visible = False
        '
        'Rb_DayOfYear
        '
        Me.Rb_DayOfYear.AutoSize = True
        Me.Rb_DayOfYear.Location = New System.Drawing.Point(50, 19)
        Me.Rb_DayOfYear.Name = "Rb_DayOfYear"
        Me.Rb_DayOfYear.Size = New System.Drawing.Size(81, 17)
        Me.Rb_DayOfYear.TabIndex = 95
        Me.Rb_DayOfYear.Text = "Day of Year"
        Me.Rb_DayOfYear.UseVisualStyleBackColor = True
        '
        'Rb_Weekly
        '
        Me.Rb_Weekly.AutoSize = True
        Me.Rb_Weekly.Location = New System.Drawing.Point(150, 19)
        Me.Rb_Weekly.Name = "Rb_Weekly"
        Me.Rb_Weekly.Size = New System.Drawing.Size(61, 17)
        Me.Rb_Weekly.TabIndex = 96
        Me.Rb_Weekly.Text = "Weekly"
        Me.Rb_Weekly.UseVisualStyleBackColor = True
        '
        'Rb_Monthly
        '
        Me.Rb_Monthly.AutoSize = True
        Me.Rb_Monthly.Checked = True
        Me.Rb_Monthly.Location = New System.Drawing.Point(233, 19)
        Me.Rb_Monthly.Name = "Rb_Monthly"
        Me.Rb_Monthly.Size = New System.Drawing.Size(60, 17)
        Me.Rb_Monthly.TabIndex = 97
        Me.Rb_Monthly.TabStop = True
        Me.Rb_Monthly.Text = "Months"
        Me.Rb_Monthly.UseVisualStyleBackColor = True
        '
        'Rb_SumOfDays
        '
        Me.Rb_SumOfDays.AutoSize = True
        Me.Rb_SumOfDays.Location = New System.Drawing.Point(233, 42)
        Me.Rb_SumOfDays.Name = "Rb_SumOfDays"
        Me.Rb_SumOfDays.Size = New System.Drawing.Size(85, 17)
        Me.Rb_SumOfDays.TabIndex = 100
        Me.Rb_SumOfDays.Text = "Sum of Days"
        Me.Rb_SumOfDays.UseVisualStyleBackColor = True
        '
        'Rb_Year
        '
        Me.Rb_Year.AutoSize = True
        Me.Rb_Year.Location = New System.Drawing.Point(150, 42)
        Me.Rb_Year.Name = "Rb_Year"
        Me.Rb_Year.Size = New System.Drawing.Size(47, 17)
        Me.Rb_Year.TabIndex = 99
        Me.Rb_Year.Text = "Year"
        Me.Rb_Year.UseVisualStyleBackColor = True
        '
        'Rb_Quarter
        '
        Me.Rb_Quarter.AutoSize = True
        Me.Rb_Quarter.Location = New System.Drawing.Point(50, 42)
        Me.Rb_Quarter.Name = "Rb_Quarter"
        Me.Rb_Quarter.Size = New System.Drawing.Size(60, 17)
        Me.Rb_Quarter.TabIndex = 98
        Me.Rb_Quarter.Text = "Quarter"
        Me.Rb_Quarter.UseVisualStyleBackColor = True
        '
        'Frm_3DMonthlyReports
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(414, 316)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.tabDataTopLast)
        Me.Controls.Add(Me.buttonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_3DMonthlyReports"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "3D - Reports"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TopLast.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.tabDataTopLast.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TopLast As System.Windows.Forms.TabPage
    Friend WithEvents tabDataTopLast As System.Windows.Forms.CustomTabControl
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents Cbo_DateFlds As System.Windows.Forms.ComboBox
    Friend WithEvents lblAgingField As System.Windows.Forms.Label
    Friend WithEvents Cbo_CharacterFlds As System.Windows.Forms.ComboBox
    Friend WithEvents lblNumericFieldstoTotal As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_PivotResults As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ColumnTotal As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_RowTotal As System.Windows.Forms.CheckBox
    Friend WithEvents Cbo_NumericFld As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_SumOfDays As System.Windows.Forms.TextBox
    Friend WithEvents Rb_Monthly As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Weekly As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_DayOfYear As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SumOfDays As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Year As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Quarter As System.Windows.Forms.RadioButton
End Class
