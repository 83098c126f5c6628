<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_AppendNonMatchingColumns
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_AppendNonMatchingColumns))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lb_NonMatchingCols = New System.Windows.Forms.ListBox()
        Me.lb_MatchingCols = New System.Windows.Forms.ListBox()
        Me.cb_SecondaryFile = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cb_PrimaryFile = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grp_Append = New System.Windows.Forms.GroupBox()
        Me.chk_NonMatchingfromSecondarys = New System.Windows.Forms.CheckBox()
        Me.chk_nonMatchingColsPrimary = New System.Windows.Forms.CheckBox()
        Me.chk_allCols = New System.Windows.Forms.CheckBox()
        Me.chk_SecondaryMathcingwithPrimary = New System.Windows.Forms.CheckBox()
        Me.chk_PrimaryMatchingwithSecondary = New System.Windows.Forms.CheckBox()
        Me.chk_MatchingInBoth = New System.Windows.Forms.CheckBox()
        Me.chk_SelectAllOptions = New System.Windows.Forms.CheckBox()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.btn_Ok = New System.Windows.Forms.Button()
        Me.Grb_SelectLocation = New System.Windows.Forms.GroupBox()
        Me.Btn_SelectPath = New System.Windows.Forms.Button()
        Me.Txt_ExistingLocation = New System.Windows.Forms.TextBox()
        Me.Txt_TempName = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Rb_ExistingWorkbook = New System.Windows.Forms.RadioButton()
        Me.Rb_NewWorkbook = New System.Windows.Forms.RadioButton()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Chk_IndexSheet = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.grp_Append.SuspendLayout()
        Me.Grb_SelectLocation.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.lb_NonMatchingCols)
        Me.GroupBox1.Controls.Add(Me.lb_MatchingCols)
        Me.GroupBox1.Controls.Add(Me.cb_SecondaryFile)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cb_PrimaryFile)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(536, 242)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Input :"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(23, 17)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 13)
        Me.Label10.TabIndex = 46
        Me.Label10.Text = "STEP 1:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(23, 45)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 43
        Me.Label7.Text = "STEP 2:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(298, 77)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(111, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Unmatched Columns :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(80, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Matched Columns :"
        '
        'lb_NonMatchingCols
        '
        Me.lb_NonMatchingCols.Enabled = False
        Me.lb_NonMatchingCols.FormattingEnabled = True
        Me.lb_NonMatchingCols.Location = New System.Drawing.Point(301, 99)
        Me.lb_NonMatchingCols.Name = "lb_NonMatchingCols"
        Me.lb_NonMatchingCols.Size = New System.Drawing.Size(166, 134)
        Me.lb_NonMatchingCols.TabIndex = 4
        '
        'lb_MatchingCols
        '
        Me.lb_MatchingCols.Enabled = False
        Me.lb_MatchingCols.FormattingEnabled = True
        Me.lb_MatchingCols.Location = New System.Drawing.Point(84, 99)
        Me.lb_MatchingCols.Name = "lb_MatchingCols"
        Me.lb_MatchingCols.Size = New System.Drawing.Size(166, 134)
        Me.lb_MatchingCols.TabIndex = 1
        '
        'cb_SecondaryFile
        '
        Me.cb_SecondaryFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_SecondaryFile.Location = New System.Drawing.Point(241, 45)
        Me.cb_SecondaryFile.Name = "cb_SecondaryFile"
        Me.cb_SecondaryFile.Size = New System.Drawing.Size(226, 21)
        Me.cb_SecondaryFile.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(81, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(116, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Select Secondary File :"
        '
        'cb_PrimaryFile
        '
        Me.cb_PrimaryFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_PrimaryFile.Location = New System.Drawing.Point(241, 17)
        Me.cb_PrimaryFile.Name = "cb_PrimaryFile"
        Me.cb_PrimaryFile.Size = New System.Drawing.Size(226, 21)
        Me.cb_PrimaryFile.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(81, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select Primary File :"
        '
        'grp_Append
        '
        Me.grp_Append.Controls.Add(Me.chk_NonMatchingfromSecondarys)
        Me.grp_Append.Controls.Add(Me.chk_nonMatchingColsPrimary)
        Me.grp_Append.Controls.Add(Me.chk_allCols)
        Me.grp_Append.Controls.Add(Me.chk_SecondaryMathcingwithPrimary)
        Me.grp_Append.Controls.Add(Me.chk_PrimaryMatchingwithSecondary)
        Me.grp_Append.Controls.Add(Me.chk_MatchingInBoth)
        Me.grp_Append.Location = New System.Drawing.Point(2, 271)
        Me.grp_Append.Name = "grp_Append"
        Me.grp_Append.Size = New System.Drawing.Size(536, 96)
        Me.grp_Append.TabIndex = 1
        Me.grp_Append.TabStop = False
        Me.grp_Append.Text = "Select Options :"
        '
        'chk_NonMatchingfromSecondarys
        '
        Me.chk_NonMatchingfromSecondarys.AutoSize = True
        Me.chk_NonMatchingfromSecondarys.Location = New System.Drawing.Point(292, 67)
        Me.chk_NonMatchingfromSecondarys.Name = "chk_NonMatchingfromSecondarys"
        Me.chk_NonMatchingfromSecondarys.Size = New System.Drawing.Size(215, 17)
        Me.chk_NonMatchingfromSecondarys.TabIndex = 5
        Me.chk_NonMatchingfromSecondarys.Text = "Non -Matching columns from Secondary"
        Me.chk_NonMatchingfromSecondarys.UseVisualStyleBackColor = True
        '
        'chk_nonMatchingColsPrimary
        '
        Me.chk_nonMatchingColsPrimary.AutoSize = True
        Me.chk_nonMatchingColsPrimary.Location = New System.Drawing.Point(292, 44)
        Me.chk_nonMatchingColsPrimary.Name = "chk_nonMatchingColsPrimary"
        Me.chk_nonMatchingColsPrimary.Size = New System.Drawing.Size(198, 17)
        Me.chk_nonMatchingColsPrimary.TabIndex = 4
        Me.chk_nonMatchingColsPrimary.Text = "Non -Matching columns from Primary"
        Me.chk_nonMatchingColsPrimary.UseVisualStyleBackColor = True
        '
        'chk_allCols
        '
        Me.chk_allCols.AutoSize = True
        Me.chk_allCols.Location = New System.Drawing.Point(292, 21)
        Me.chk_allCols.Name = "chk_allCols"
        Me.chk_allCols.Size = New System.Drawing.Size(238, 17)
        Me.chk_allCols.TabIndex = 3
        Me.chk_allCols.Text = "All columns from both Primary and Secondary"
        Me.chk_allCols.UseVisualStyleBackColor = True
        '
        'chk_SecondaryMathcingwithPrimary
        '
        Me.chk_SecondaryMathcingwithPrimary.AutoSize = True
        Me.chk_SecondaryMathcingwithPrimary.Location = New System.Drawing.Point(21, 67)
        Me.chk_SecondaryMathcingwithPrimary.Name = "chk_SecondaryMathcingwithPrimary"
        Me.chk_SecondaryMathcingwithPrimary.Size = New System.Drawing.Size(264, 17)
        Me.chk_SecondaryMathcingwithPrimary.TabIndex = 2
        Me.chk_SecondaryMathcingwithPrimary.Text = "Secondary file with Matching columns from Primary"
        Me.chk_SecondaryMathcingwithPrimary.UseVisualStyleBackColor = True
        '
        'chk_PrimaryMatchingwithSecondary
        '
        Me.chk_PrimaryMatchingwithSecondary.AutoSize = True
        Me.chk_PrimaryMatchingwithSecondary.Location = New System.Drawing.Point(21, 44)
        Me.chk_PrimaryMatchingwithSecondary.Name = "chk_PrimaryMatchingwithSecondary"
        Me.chk_PrimaryMatchingwithSecondary.Size = New System.Drawing.Size(264, 17)
        Me.chk_PrimaryMatchingwithSecondary.TabIndex = 1
        Me.chk_PrimaryMatchingwithSecondary.Text = "Primary file with Matching columns from Secondary"
        Me.chk_PrimaryMatchingwithSecondary.UseVisualStyleBackColor = True
        '
        'chk_MatchingInBoth
        '
        Me.chk_MatchingInBoth.AutoSize = True
        Me.chk_MatchingInBoth.Location = New System.Drawing.Point(21, 21)
        Me.chk_MatchingInBoth.Name = "chk_MatchingInBoth"
        Me.chk_MatchingInBoth.Size = New System.Drawing.Size(147, 17)
        Me.chk_MatchingInBoth.TabIndex = 0
        Me.chk_MatchingInBoth.Text = "Matching columns in both"
        Me.chk_MatchingInBoth.UseVisualStyleBackColor = True
        '
        'chk_SelectAllOptions
        '
        Me.chk_SelectAllOptions.AutoSize = True
        Me.chk_SelectAllOptions.Location = New System.Drawing.Point(23, 371)
        Me.chk_SelectAllOptions.Name = "chk_SelectAllOptions"
        Me.chk_SelectAllOptions.Size = New System.Drawing.Size(70, 17)
        Me.chk_SelectAllOptions.TabIndex = 6
        Me.chk_SelectAllOptions.Text = "Select All"
        Me.chk_SelectAllOptions.UseVisualStyleBackColor = True
        '
        'btn_Help
        '
        Me.btn_Help.Location = New System.Drawing.Point(2, 486)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(77, 28)
        Me.btn_Help.TabIndex = 2
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Cancel.Location = New System.Drawing.Point(449, 486)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(77, 28)
        Me.btn_Cancel.TabIndex = 3
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'btn_Ok
        '
        Me.btn_Ok.Location = New System.Drawing.Point(366, 486)
        Me.btn_Ok.Name = "btn_Ok"
        Me.btn_Ok.Size = New System.Drawing.Size(77, 28)
        Me.btn_Ok.TabIndex = 4
        Me.btn_Ok.Text = "Ok"
        Me.btn_Ok.UseVisualStyleBackColor = True
        '
        'Grb_SelectLocation
        '
        Me.Grb_SelectLocation.Controls.Add(Me.Btn_SelectPath)
        Me.Grb_SelectLocation.Controls.Add(Me.Txt_ExistingLocation)
        Me.Grb_SelectLocation.Controls.Add(Me.Txt_TempName)
        Me.Grb_SelectLocation.Controls.Add(Me.Label5)
        Me.Grb_SelectLocation.Controls.Add(Me.Rb_ExistingWorkbook)
        Me.Grb_SelectLocation.Controls.Add(Me.Rb_NewWorkbook)
        Me.Grb_SelectLocation.Location = New System.Drawing.Point(2, 387)
        Me.Grb_SelectLocation.Name = "Grb_SelectLocation"
        Me.Grb_SelectLocation.Size = New System.Drawing.Size(536, 92)
        Me.Grb_SelectLocation.TabIndex = 24
        Me.Grb_SelectLocation.TabStop = False
        '
        'Btn_SelectPath
        '
        Me.Btn_SelectPath.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_SelectPath.Location = New System.Drawing.Point(419, 36)
        Me.Btn_SelectPath.Name = "Btn_SelectPath"
        Me.Btn_SelectPath.Size = New System.Drawing.Size(71, 21)
        Me.Btn_SelectPath.TabIndex = 25
        Me.Btn_SelectPath.Text = "Select path"
        Me.Btn_SelectPath.UseVisualStyleBackColor = True
        Me.Btn_SelectPath.Visible = False
        '
        'Txt_ExistingLocation
        '
        Me.Txt_ExistingLocation.Location = New System.Drawing.Point(132, 36)
        Me.Txt_ExistingLocation.Name = "Txt_ExistingLocation"
        Me.Txt_ExistingLocation.Size = New System.Drawing.Size(281, 20)
        Me.Txt_ExistingLocation.TabIndex = 24
        Me.Txt_ExistingLocation.Visible = False
        '
        'Txt_TempName
        '
        Me.Txt_TempName.Location = New System.Drawing.Point(226, 63)
        Me.Txt_TempName.Name = "Txt_TempName"
        Me.Txt_TempName.Size = New System.Drawing.Size(187, 20)
        Me.Txt_TempName.TabIndex = 14
        Me.Txt_TempName.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(129, 63)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Workbook Name:"
        Me.Label5.Visible = False
        '
        'Rb_ExistingWorkbook
        '
        Me.Rb_ExistingWorkbook.AutoSize = True
        Me.Rb_ExistingWorkbook.Checked = True
        Me.Rb_ExistingWorkbook.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExistingWorkbook.Location = New System.Drawing.Point(72, 13)
        Me.Rb_ExistingWorkbook.Name = "Rb_ExistingWorkbook"
        Me.Rb_ExistingWorkbook.Size = New System.Drawing.Size(114, 17)
        Me.Rb_ExistingWorkbook.TabIndex = 8
        Me.Rb_ExistingWorkbook.TabStop = True
        Me.Rb_ExistingWorkbook.Text = "Existing Workbook"
        Me.Rb_ExistingWorkbook.UseVisualStyleBackColor = True
        '
        'Rb_NewWorkbook
        '
        Me.Rb_NewWorkbook.AutoSize = True
        Me.Rb_NewWorkbook.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_NewWorkbook.Location = New System.Drawing.Point(239, 13)
        Me.Rb_NewWorkbook.Name = "Rb_NewWorkbook"
        Me.Rb_NewWorkbook.Size = New System.Drawing.Size(100, 17)
        Me.Rb_NewWorkbook.TabIndex = 9
        Me.Rb_NewWorkbook.Text = "New Workbook"
        Me.Rb_NewWorkbook.UseVisualStyleBackColor = True
        '
        'Chk_IndexSheet
        '
        Me.Chk_IndexSheet.AutoSize = True
        Me.Chk_IndexSheet.Location = New System.Drawing.Point(108, 371)
        Me.Chk_IndexSheet.Name = "Chk_IndexSheet"
        Me.Chk_IndexSheet.Size = New System.Drawing.Size(83, 17)
        Me.Chk_IndexSheet.TabIndex = 25
        Me.Chk_IndexSheet.Text = "Index Sheet"
        Me.Chk_IndexSheet.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(25, 251)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "STEP 3:"
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(85, 486)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 28)
        Me.Btn_QuickTip.TabIndex = 43
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_AppendNonMatchingColumns
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_Cancel
        Me.ClientSize = New System.Drawing.Size(541, 516)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Chk_IndexSheet)
        Me.Controls.Add(Me.Grb_SelectLocation)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.chk_SelectAllOptions)
        Me.Controls.Add(Me.btn_Ok)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.btn_Help)
        Me.Controls.Add(Me.grp_Append)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_AppendNonMatchingColumns"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Unmatched Columns"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grp_Append.ResumeLayout(False)
        Me.grp_Append.PerformLayout()
        Me.Grb_SelectLocation.ResumeLayout(False)
        Me.Grb_SelectLocation.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cb_PrimaryFile As System.Windows.Forms.ComboBox
    Friend WithEvents cb_SecondaryFile As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lb_NonMatchingCols As System.Windows.Forms.ListBox
    Friend WithEvents lb_MatchingCols As System.Windows.Forms.ListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents grp_Append As System.Windows.Forms.GroupBox
    Friend WithEvents chk_nonMatchingColsPrimary As System.Windows.Forms.CheckBox
    Friend WithEvents chk_allCols As System.Windows.Forms.CheckBox
    Friend WithEvents chk_SecondaryMathcingwithPrimary As System.Windows.Forms.CheckBox
    Friend WithEvents chk_PrimaryMatchingwithSecondary As System.Windows.Forms.CheckBox
    Friend WithEvents chk_MatchingInBoth As System.Windows.Forms.CheckBox
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents btn_Ok As System.Windows.Forms.Button
    Friend WithEvents chk_NonMatchingfromSecondarys As System.Windows.Forms.CheckBox
    Friend WithEvents chk_SelectAllOptions As System.Windows.Forms.CheckBox
    Friend WithEvents Grb_SelectLocation As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_SelectPath As System.Windows.Forms.Button
    Friend WithEvents Txt_ExistingLocation As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TempName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Rb_ExistingWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_NewWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Chk_IndexSheet As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
