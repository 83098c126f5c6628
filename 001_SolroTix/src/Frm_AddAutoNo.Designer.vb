<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_AddAutoNo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_AddAutoNo))
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.Count = New System.Windows.Forms.TabPage()
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Txt_PrefixSuffix = New System.Windows.Forms.TextBox()
        Me.Rb_Suffix = New System.Windows.Forms.RadioButton()
        Me.Rb_Prefix = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Rb_Unique = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Rb_Duplicates = New System.Windows.Forms.RadioButton()
        Me.Cbo_PrimaryField = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Cbo_AutoNoCol = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Txt_ColName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tabAnalysisCount = New System.Windows.Forms.CustomTabControl()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Count.SuspendLayout()
        Me.Grp_ResultOption.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabAnalysisCount.SuspendLayout()
        Me.SuspendLayout()
        '
        'buttonOK
        '
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(229, 328)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(73, 25)
        Me.buttonOK.TabIndex = 10
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(307, 328)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(73, 25)
        Me.buttonCancel.TabIndex = 11
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'Count
        '
        Me.Count.AccessibleName = "tabCtrlCount"
        Me.Count.BackColor = System.Drawing.SystemColors.Control
        Me.Count.Controls.Add(Me.Grp_ResultOption)
        Me.Count.Controls.Add(Me.GroupBox2)
        Me.Count.Controls.Add(Me.GroupBox1)
        Me.Count.Controls.Add(Me.Txt_ColName)
        Me.Count.Controls.Add(Me.Label3)
        Me.Count.Location = New System.Drawing.Point(4, 27)
        Me.Count.Name = "Count"
        Me.Count.Padding = New System.Windows.Forms.Padding(3)
        Me.Count.Size = New System.Drawing.Size(372, 294)
        Me.Count.TabIndex = 0
        Me.Count.Text = "Input"
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        Me.Grp_ResultOption.Location = New System.Drawing.Point(6, 261)
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.Size = New System.Drawing.Size(360, 31)
        Me.Grp_ResultOption.TabIndex = 50
        Me.Grp_ResultOption.TabStop = False
        Me.Grp_ResultOption.Text = "Display Result In :"
        '
        'Rb_ExcelSheet
        '
        Me.Rb_ExcelSheet.AutoSize = True
        Me.Rb_ExcelSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExcelSheet.Location = New System.Drawing.Point(231, 9)
        Me.Rb_ExcelSheet.Name = "Rb_ExcelSheet"
        Me.Rb_ExcelSheet.Size = New System.Drawing.Size(82, 17)
        Me.Rb_ExcelSheet.TabIndex = 1
        Me.Rb_ExcelSheet.Text = "Excel Sheet"
        Me.Rb_ExcelSheet.UseVisualStyleBackColor = True
        '
        'Rb_ResultForm
        '
        Me.Rb_ResultForm.AutoSize = True
        Me.Rb_ResultForm.Checked = True
        Me.Rb_ResultForm.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ResultForm.Location = New System.Drawing.Point(138, 9)
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.Size = New System.Drawing.Size(81, 17)
        Me.Rb_ResultForm.TabIndex = 0
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.Text = "Result Form"
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Txt_PrefixSuffix)
        Me.GroupBox2.Controls.Add(Me.Rb_Suffix)
        Me.GroupBox2.Controls.Add(Me.Rb_Prefix)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 139)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(360, 75)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Add Column :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(83, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 77
        Me.Label6.Text = "STEP 3:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(61, 41)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Enter Text :"
        '
        'Txt_PrefixSuffix
        '
        Me.Txt_PrefixSuffix.Location = New System.Drawing.Point(138, 41)
        Me.Txt_PrefixSuffix.Name = "Txt_PrefixSuffix"
        Me.Txt_PrefixSuffix.Size = New System.Drawing.Size(196, 20)
        Me.Txt_PrefixSuffix.TabIndex = 2
        '
        'Rb_Suffix
        '
        Me.Rb_Suffix.AutoSize = True
        Me.Rb_Suffix.Location = New System.Drawing.Point(231, 13)
        Me.Rb_Suffix.Name = "Rb_Suffix"
        Me.Rb_Suffix.Size = New System.Drawing.Size(51, 17)
        Me.Rb_Suffix.TabIndex = 1
        Me.Rb_Suffix.TabStop = True
        Me.Rb_Suffix.Text = "Suffix"
        Me.Rb_Suffix.UseVisualStyleBackColor = True
        '
        'Rb_Prefix
        '
        Me.Rb_Prefix.AutoSize = True
        Me.Rb_Prefix.Checked = True
        Me.Rb_Prefix.Location = New System.Drawing.Point(138, 13)
        Me.Rb_Prefix.Name = "Rb_Prefix"
        Me.Rb_Prefix.Size = New System.Drawing.Size(51, 17)
        Me.Rb_Prefix.TabIndex = 0
        Me.Rb_Prefix.TabStop = True
        Me.Rb_Prefix.Text = "Prefix"
        Me.Rb_Prefix.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Rb_Unique)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Rb_Duplicates)
        Me.GroupBox1.Controls.Add(Me.Cbo_PrimaryField)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Cbo_AutoNoCol)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(360, 122)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Fields :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(105, 92)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Display In :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(5, 58)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 76
        Me.Label7.Text = "STEP 2:"
        '
        'Rb_Unique
        '
        Me.Rb_Unique.AutoSize = True
        Me.Rb_Unique.Enabled = False
        Me.Rb_Unique.Location = New System.Drawing.Point(269, 92)
        Me.Rb_Unique.Name = "Rb_Unique"
        Me.Rb_Unique.Size = New System.Drawing.Size(59, 17)
        Me.Rb_Unique.TabIndex = 5
        Me.Rb_Unique.Text = "Unique"
        Me.Rb_Unique.UseVisualStyleBackColor = True
        Me.Rb_Unique.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(5, 26)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 75
        Me.Label8.Text = "STEP 1:"
        '
        'Rb_Duplicates
        '
        Me.Rb_Duplicates.AutoSize = True
        Me.Rb_Duplicates.Checked = True
        Me.Rb_Duplicates.Location = New System.Drawing.Point(175, 92)
        Me.Rb_Duplicates.Name = "Rb_Duplicates"
        Me.Rb_Duplicates.Size = New System.Drawing.Size(75, 17)
        Me.Rb_Duplicates.TabIndex = 4
        Me.Rb_Duplicates.TabStop = True
        Me.Rb_Duplicates.Text = "Duplicates"
        Me.Rb_Duplicates.UseVisualStyleBackColor = True
        '
        'Cbo_PrimaryField
        '
        Me.Cbo_PrimaryField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_PrimaryField.FormattingEnabled = True
        Me.Cbo_PrimaryField.Location = New System.Drawing.Point(175, 26)
        Me.Cbo_PrimaryField.Name = "Cbo_PrimaryField"
        Me.Cbo_PrimaryField.Size = New System.Drawing.Size(178, 21)
        Me.Cbo_PrimaryField.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(59, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select Auto No Field :"
        '
        'Cbo_AutoNoCol
        '
        Me.Cbo_AutoNoCol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_AutoNoCol.FormattingEnabled = True
        Me.Cbo_AutoNoCol.Location = New System.Drawing.Point(175, 58)
        Me.Cbo_AutoNoCol.Name = "Cbo_AutoNoCol"
        Me.Cbo_AutoNoCol.Size = New System.Drawing.Size(178, 21)
        Me.Cbo_AutoNoCol.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(87, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Group By Field :"
        '
        'Txt_ColName
        '
        Me.Txt_ColName.Location = New System.Drawing.Point(144, 227)
        Me.Txt_ColName.Name = "Txt_ColName"
        Me.Txt_ColName.Size = New System.Drawing.Size(196, 20)
        Me.Txt_ColName.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(22, 227)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(107, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Enter Column Name :"
        '
        'tabAnalysisCount
        '
        Me.tabAnalysisCount.Controls.Add(Me.Count)
        Me.tabAnalysisCount.DisplayStyle = System.Windows.Forms.TabStyle.Roundededge1
        Me.tabAnalysisCount.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabAnalysisCount.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabAnalysisCount.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabAnalysisCount.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabAnalysisCount.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabAnalysisCount.DisplayStyleProvider.FocusTrack = False
        Me.tabAnalysisCount.DisplayStyleProvider.HotTrack = True
        Me.tabAnalysisCount.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabAnalysisCount.DisplayStyleProvider.Opacity = 1.0!
        Me.tabAnalysisCount.DisplayStyleProvider.Overlap = 16
        Me.tabAnalysisCount.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabAnalysisCount.DisplayStyleProvider.Radius = 16
        Me.tabAnalysisCount.DisplayStyleProvider.ShowTabCloser = False
        Me.tabAnalysisCount.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabAnalysisCount.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabAnalysisCount.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabAnalysisCount.HotTrack = True
        Me.tabAnalysisCount.Location = New System.Drawing.Point(2, 2)
        Me.tabAnalysisCount.Name = "tabAnalysisCount"
        Me.tabAnalysisCount.SelectedIndex = 0
        Me.tabAnalysisCount.Size = New System.Drawing.Size(380, 325)
        Me.tabAnalysisCount.TabIndex = 8
        '
        'buttonHelp
        '
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(4, 328)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(73, 25)
        Me.buttonHelp.TabIndex = 9
        Me.buttonHelp.Text = "&Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(83, 329)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 24)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_AddAutoNo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 356)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.tabAnalysisCount)
        Me.Controls.Add(Me.buttonHelp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_AddAutoNo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Auto No. (By Group)"
        Me.Count.ResumeLayout(False)
        Me.Count.PerformLayout()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabAnalysisCount.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents Count As System.Windows.Forms.TabPage
    Friend WithEvents tabAnalysisCount As System.Windows.Forms.CustomTabControl
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cbo_AutoNoCol As System.Windows.Forms.ComboBox
    Friend WithEvents Cbo_PrimaryField As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_ColName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Suffix As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Prefix As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Txt_PrefixSuffix As System.Windows.Forms.TextBox
    Friend WithEvents Grp_ResultOption As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExcelSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ResultForm As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Rb_Unique As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Duplicates As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
