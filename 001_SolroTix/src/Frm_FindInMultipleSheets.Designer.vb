<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_FindInMultipleSheets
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_FindInMultipleSheets))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Rb_MultipleSheets = New System.Windows.Forms.RadioButton()
        Me.Rb_ActiveWorksheet = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chlb_SelectSheets = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Rb_Replace = New System.Windows.Forms.RadioButton()
        Me.Rb_Find = New System.Windows.Forms.RadioButton()
        Me.Txt_ReplaceValue = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Txt_FindValue = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgv_Find = New SolroTix.MyDataGridViewResults.MyDataGridViewResults()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Rb_MatchEntireCell = New System.Windows.Forms.RadioButton()
        Me.Rb_MatchContains = New System.Windows.Forms.RadioButton()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Find = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgv_Find, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rb_MultipleSheets)
        Me.GroupBox1.Controls.Add(Me.Rb_ActiveWorksheet)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(455, 45)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Display Sheets :"
        '
        'Rb_MultipleSheets
        '
        Me.Rb_MultipleSheets.AutoSize = True
        Me.Rb_MultipleSheets.Location = New System.Drawing.Point(228, 19)
        Me.Rb_MultipleSheets.Name = "Rb_MultipleSheets"
        Me.Rb_MultipleSheets.Size = New System.Drawing.Size(121, 17)
        Me.Rb_MultipleSheets.TabIndex = 1
        Me.Rb_MultipleSheets.Text = "Multiple Worksheets"
        Me.Rb_MultipleSheets.UseVisualStyleBackColor = True
        '
        'Rb_ActiveWorksheet
        '
        Me.Rb_ActiveWorksheet.AutoSize = True
        Me.Rb_ActiveWorksheet.Location = New System.Drawing.Point(86, 19)
        Me.Rb_ActiveWorksheet.Name = "Rb_ActiveWorksheet"
        Me.Rb_ActiveWorksheet.Size = New System.Drawing.Size(110, 17)
        Me.Rb_ActiveWorksheet.TabIndex = 0
        Me.Rb_ActiveWorksheet.Text = "Active Worksheet"
        Me.Rb_ActiveWorksheet.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Chk_SelectAll)
        Me.GroupBox2.Controls.Add(Me.Chlb_SelectSheets)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 47)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(455, 135)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Sheets To Find :"
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(328, 112)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 1
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Chlb_SelectSheets
        '
        Me.Chlb_SelectSheets.CheckOnClick = True
        Me.Chlb_SelectSheets.FormattingEnabled = True
        Me.Chlb_SelectSheets.Location = New System.Drawing.Point(86, 20)
        Me.Chlb_SelectSheets.Name = "Chlb_SelectSheets"
        Me.Chlb_SelectSheets.Size = New System.Drawing.Size(236, 109)
        Me.Chlb_SelectSheets.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Rb_Replace)
        Me.GroupBox3.Controls.Add(Me.Rb_Find)
        Me.GroupBox3.Controls.Add(Me.Txt_ReplaceValue)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Txt_FindValue)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 182)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(455, 65)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Result Option :"
        '
        'Rb_Replace
        '
        Me.Rb_Replace.AutoSize = True
        Me.Rb_Replace.Location = New System.Drawing.Point(228, 14)
        Me.Rb_Replace.Name = "Rb_Replace"
        Me.Rb_Replace.Size = New System.Drawing.Size(65, 17)
        Me.Rb_Replace.TabIndex = 5
        Me.Rb_Replace.TabStop = True
        Me.Rb_Replace.Text = "Replace"
        Me.Rb_Replace.UseVisualStyleBackColor = True
        '
        'Rb_Find
        '
        Me.Rb_Find.AutoSize = True
        Me.Rb_Find.Checked = True
        Me.Rb_Find.Location = New System.Drawing.Point(86, 14)
        Me.Rb_Find.Name = "Rb_Find"
        Me.Rb_Find.Size = New System.Drawing.Size(45, 17)
        Me.Rb_Find.TabIndex = 4
        Me.Rb_Find.TabStop = True
        Me.Rb_Find.Text = "Find"
        Me.Rb_Find.UseVisualStyleBackColor = True
        '
        'Txt_ReplaceValue
        '
        Me.Txt_ReplaceValue.Location = New System.Drawing.Point(314, 39)
        Me.Txt_ReplaceValue.Name = "Txt_ReplaceValue"
        Me.Txt_ReplaceValue.Size = New System.Drawing.Size(119, 20)
        Me.Txt_ReplaceValue.TabIndex = 3
        Me.Txt_ReplaceValue.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(230, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Replace Value:"
        Me.Label2.Visible = False
        '
        'Txt_FindValue
        '
        Me.Txt_FindValue.Location = New System.Drawing.Point(86, 39)
        Me.Txt_FindValue.Name = "Txt_FindValue"
        Me.Txt_FindValue.Size = New System.Drawing.Size(119, 20)
        Me.Txt_FindValue.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(22, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Find Value:"
        '
        'dgv_Find
        '
        Me.dgv_Find.AllowUserToAddRows = False
        Me.dgv_Find.AllowUserToDeleteRows = False
        Me.dgv_Find.AutoFilter = True
        Me.dgv_Find.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.dgv_Find.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_Find.Location = New System.Drawing.Point(3, 254)
        Me.dgv_Find.Name = "dgv_Find"
        Me.dgv_Find.ReadOnly = True
        Me.dgv_Find.Size = New System.Drawing.Size(455, 184)
        Me.dgv_Find.TabIndex = 17
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Rb_MatchEntireCell)
        Me.GroupBox4.Controls.Add(Me.Rb_MatchContains)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 443)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(455, 40)
        Me.GroupBox4.TabIndex = 18
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Find Option :"
        '
        'Rb_MatchEntireCell
        '
        Me.Rb_MatchEntireCell.AutoSize = True
        Me.Rb_MatchEntireCell.Checked = True
        Me.Rb_MatchEntireCell.Location = New System.Drawing.Point(86, 15)
        Me.Rb_MatchEntireCell.Name = "Rb_MatchEntireCell"
        Me.Rb_MatchEntireCell.Size = New System.Drawing.Size(105, 17)
        Me.Rb_MatchEntireCell.TabIndex = 1
        Me.Rb_MatchEntireCell.TabStop = True
        Me.Rb_MatchEntireCell.Text = "Match Entire Cell"
        Me.Rb_MatchEntireCell.UseVisualStyleBackColor = True
        '
        'Rb_MatchContains
        '
        Me.Rb_MatchContains.AutoSize = True
        Me.Rb_MatchContains.Location = New System.Drawing.Point(228, 15)
        Me.Rb_MatchContains.Name = "Rb_MatchContains"
        Me.Rb_MatchContains.Size = New System.Drawing.Size(119, 17)
        Me.Rb_MatchContains.TabIndex = 0
        Me.Rb_MatchContains.Text = "Match Cell Contains"
        Me.Rb_MatchContains.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(383, 486)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 19
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Find
        '
        Me.Btn_Find.Location = New System.Drawing.Point(302, 486)
        Me.Btn_Find.Name = "Btn_Find"
        Me.Btn_Find.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Find.TabIndex = 20
        Me.Btn_Find.Text = "Find"
        Me.Btn_Find.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(3, 486)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Help.TabIndex = 21
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(84, 486)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 22
        Me.Btn_QuickTip.Text = "Quick Tip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_FindInMultipleSheets
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(461, 511)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_Find)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.dgv_Find)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_FindInMultipleSheets"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Find & Navigate"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.dgv_Find, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_MultipleSheets As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ActiveWorksheet As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chlb_SelectSheets As System.Windows.Forms.CheckedListBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_FindValue As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgv_Find As SolroTix.MyDataGridViewResults.MyDataGridViewResults
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_MatchEntireCell As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_MatchContains As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Find As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Txt_ReplaceValue As System.Windows.Forms.TextBox
    Friend WithEvents Rb_Replace As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Find As System.Windows.Forms.RadioButton
End Class
