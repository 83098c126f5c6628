<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_TransposeColumnsToDisplay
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_TransposeColumnsToDisplay))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Txt_ColumnName6 = New System.Windows.Forms.TextBox()
        Me.Txt_ColumnName5 = New System.Windows.Forms.TextBox()
        Me.Txt_ColumnName4 = New System.Windows.Forms.TextBox()
        Me.Txt_ColumnName3 = New System.Windows.Forms.TextBox()
        Me.Txt_ColumnName2 = New System.Windows.Forms.TextBox()
        Me.Txt_LedgerName6 = New System.Windows.Forms.TextBox()
        Me.Txt_LedgerName5 = New System.Windows.Forms.TextBox()
        Me.Txt_LedgerName4 = New System.Windows.Forms.TextBox()
        Me.Txt_LedgerName3 = New System.Windows.Forms.TextBox()
        Me.Txt_LedgerName2 = New System.Windows.Forms.TextBox()
        Me.Txt_ColumnName1 = New System.Windows.Forms.TextBox()
        Me.Txt_LedgerName1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Grp_SelectOptions = New System.Windows.Forms.GroupBox()
        Me.Rb_ExactMatch = New System.Windows.Forms.RadioButton()
        Me.Rb_Contains = New System.Windows.Forms.RadioButton()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.Grp_SelectOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Txt_ColumnName6)
        Me.GroupBox1.Controls.Add(Me.Txt_ColumnName5)
        Me.GroupBox1.Controls.Add(Me.Txt_ColumnName4)
        Me.GroupBox1.Controls.Add(Me.Txt_ColumnName3)
        Me.GroupBox1.Controls.Add(Me.Txt_ColumnName2)
        Me.GroupBox1.Controls.Add(Me.Txt_LedgerName6)
        Me.GroupBox1.Controls.Add(Me.Txt_LedgerName5)
        Me.GroupBox1.Controls.Add(Me.Txt_LedgerName4)
        Me.GroupBox1.Controls.Add(Me.Txt_LedgerName3)
        Me.GroupBox1.Controls.Add(Me.Txt_LedgerName2)
        Me.GroupBox1.Controls.Add(Me.Txt_ColumnName1)
        Me.GroupBox1.Controls.Add(Me.Txt_LedgerName1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 62)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(445, 240)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Txt_ColumnName6
        '
        Me.Txt_ColumnName6.Location = New System.Drawing.Point(251, 202)
        Me.Txt_ColumnName6.Name = "Txt_ColumnName6"
        Me.Txt_ColumnName6.Size = New System.Drawing.Size(182, 20)
        Me.Txt_ColumnName6.TabIndex = 14
        '
        'Txt_ColumnName5
        '
        Me.Txt_ColumnName5.Location = New System.Drawing.Point(251, 170)
        Me.Txt_ColumnName5.Name = "Txt_ColumnName5"
        Me.Txt_ColumnName5.Size = New System.Drawing.Size(182, 20)
        Me.Txt_ColumnName5.TabIndex = 13
        '
        'Txt_ColumnName4
        '
        Me.Txt_ColumnName4.Location = New System.Drawing.Point(251, 138)
        Me.Txt_ColumnName4.Name = "Txt_ColumnName4"
        Me.Txt_ColumnName4.Size = New System.Drawing.Size(182, 20)
        Me.Txt_ColumnName4.TabIndex = 12
        '
        'Txt_ColumnName3
        '
        Me.Txt_ColumnName3.Location = New System.Drawing.Point(251, 106)
        Me.Txt_ColumnName3.Name = "Txt_ColumnName3"
        Me.Txt_ColumnName3.Size = New System.Drawing.Size(182, 20)
        Me.Txt_ColumnName3.TabIndex = 11
        '
        'Txt_ColumnName2
        '
        Me.Txt_ColumnName2.Location = New System.Drawing.Point(251, 74)
        Me.Txt_ColumnName2.Name = "Txt_ColumnName2"
        Me.Txt_ColumnName2.Size = New System.Drawing.Size(182, 20)
        Me.Txt_ColumnName2.TabIndex = 10
        '
        'Txt_LedgerName6
        '
        Me.Txt_LedgerName6.Location = New System.Drawing.Point(20, 202)
        Me.Txt_LedgerName6.Name = "Txt_LedgerName6"
        Me.Txt_LedgerName6.Size = New System.Drawing.Size(182, 20)
        Me.Txt_LedgerName6.TabIndex = 9
        '
        'Txt_LedgerName5
        '
        Me.Txt_LedgerName5.Location = New System.Drawing.Point(20, 170)
        Me.Txt_LedgerName5.Name = "Txt_LedgerName5"
        Me.Txt_LedgerName5.Size = New System.Drawing.Size(182, 20)
        Me.Txt_LedgerName5.TabIndex = 8
        '
        'Txt_LedgerName4
        '
        Me.Txt_LedgerName4.Location = New System.Drawing.Point(20, 138)
        Me.Txt_LedgerName4.Name = "Txt_LedgerName4"
        Me.Txt_LedgerName4.Size = New System.Drawing.Size(182, 20)
        Me.Txt_LedgerName4.TabIndex = 7
        '
        'Txt_LedgerName3
        '
        Me.Txt_LedgerName3.Location = New System.Drawing.Point(20, 106)
        Me.Txt_LedgerName3.Name = "Txt_LedgerName3"
        Me.Txt_LedgerName3.Size = New System.Drawing.Size(182, 20)
        Me.Txt_LedgerName3.TabIndex = 6
        '
        'Txt_LedgerName2
        '
        Me.Txt_LedgerName2.Location = New System.Drawing.Point(20, 74)
        Me.Txt_LedgerName2.Name = "Txt_LedgerName2"
        Me.Txt_LedgerName2.Size = New System.Drawing.Size(182, 20)
        Me.Txt_LedgerName2.TabIndex = 5
        '
        'Txt_ColumnName1
        '
        Me.Txt_ColumnName1.Location = New System.Drawing.Point(251, 42)
        Me.Txt_ColumnName1.Name = "Txt_ColumnName1"
        Me.Txt_ColumnName1.Size = New System.Drawing.Size(182, 20)
        Me.Txt_ColumnName1.TabIndex = 4
        '
        'Txt_LedgerName1
        '
        Me.Txt_LedgerName1.Location = New System.Drawing.Point(20, 42)
        Me.Txt_LedgerName1.Name = "Txt_LedgerName1"
        Me.Txt_LedgerName1.Size = New System.Drawing.Size(182, 20)
        Me.Txt_LedgerName1.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(278, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(132, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Column Name To Display :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(35, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(155, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Enter Ledger Name (Contains) :"
        '
        'Grp_SelectOptions
        '
        Me.Grp_SelectOptions.Controls.Add(Me.Rb_ExactMatch)
        Me.Grp_SelectOptions.Controls.Add(Me.Rb_Contains)
        Me.Grp_SelectOptions.Location = New System.Drawing.Point(5, 9)
        Me.Grp_SelectOptions.Name = "Grp_SelectOptions"
        Me.Grp_SelectOptions.Size = New System.Drawing.Size(445, 47)
        Me.Grp_SelectOptions.TabIndex = 53
        Me.Grp_SelectOptions.TabStop = False
        Me.Grp_SelectOptions.Text = "Select Options :"
        '
        'Rb_ExactMatch
        '
        Me.Rb_ExactMatch.AutoSize = True
        Me.Rb_ExactMatch.Location = New System.Drawing.Point(251, 20)
        Me.Rb_ExactMatch.Name = "Rb_ExactMatch"
        Me.Rb_ExactMatch.Size = New System.Drawing.Size(85, 17)
        Me.Rb_ExactMatch.TabIndex = 1
        Me.Rb_ExactMatch.Text = "Exact Match"
        Me.Rb_ExactMatch.UseVisualStyleBackColor = True
        '
        'Rb_Contains
        '
        Me.Rb_Contains.AutoSize = True
        Me.Rb_Contains.Checked = True
        Me.Rb_Contains.Location = New System.Drawing.Point(71, 20)
        Me.Rb_Contains.Name = "Rb_Contains"
        Me.Rb_Contains.Size = New System.Drawing.Size(75, 17)
        Me.Rb_Contains.TabIndex = 0
        Me.Rb_Contains.TabStop = True
        Me.Rb_Contains.Text = "Containing"
        Me.Rb_Contains.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(294, 306)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(75, 27)
        Me.Btn_OK.TabIndex = 54
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(375, 306)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 27)
        Me.Btn_Cancel.TabIndex = 55
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Frm_TransposeColumnsToDisplay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(454, 336)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Grp_SelectOptions)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_TransposeColumnsToDisplay"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Transpose Columns To Display"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Grp_SelectOptions.ResumeLayout(False)
        Me.Grp_SelectOptions.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Grp_SelectOptions As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExactMatch As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Contains As System.Windows.Forms.RadioButton
    Friend WithEvents Txt_ColumnName1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_LedgerName1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Txt_ColumnName6 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_ColumnName5 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_ColumnName4 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_ColumnName3 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_ColumnName2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_LedgerName6 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_LedgerName5 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_LedgerName4 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_LedgerName3 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_LedgerName2 As System.Windows.Forms.TextBox
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
End Class
