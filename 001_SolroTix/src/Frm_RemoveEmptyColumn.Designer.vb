<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_RemoveEmptyColumn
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_RemoveEmptyColumn))
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Chk_RemoveEmptyColumns = New System.Windows.Forms.CheckBox()
        Me.Chk_RemoveBlankColumns = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Rb_Worksheet = New System.Windows.Forms.RadioButton()
        Me.Rb_Workbook = New System.Windows.Forms.RadioButton()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(4, 182)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(71, 25)
        Me.Btn_Help.TabIndex = 20
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(348, 182)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(74, 25)
        Me.Btn_Cancel.TabIndex = 19
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(269, 182)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(74, 25)
        Me.Btn_OK.TabIndex = 18
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Chk_RemoveEmptyColumns
        '
        Me.Chk_RemoveEmptyColumns.AutoSize = True
        Me.Chk_RemoveEmptyColumns.Location = New System.Drawing.Point(33, 58)
        Me.Chk_RemoveEmptyColumns.Name = "Chk_RemoveEmptyColumns"
        Me.Chk_RemoveEmptyColumns.Size = New System.Drawing.Size(138, 17)
        Me.Chk_RemoveEmptyColumns.TabIndex = 21
        Me.Chk_RemoveEmptyColumns.Text = "Delete Empty Column(s)"
        Me.Chk_RemoveEmptyColumns.UseVisualStyleBackColor = True
        '
        'Chk_RemoveBlankColumns
        '
        Me.Chk_RemoveBlankColumns.AutoSize = True
        Me.Chk_RemoveBlankColumns.Location = New System.Drawing.Point(33, 116)
        Me.Chk_RemoveBlankColumns.Name = "Chk_RemoveBlankColumns"
        Me.Chk_RemoveBlankColumns.Size = New System.Drawing.Size(136, 17)
        Me.Chk_RemoveBlankColumns.TabIndex = 22
        Me.Chk_RemoveBlankColumns.Text = "Delete Blank Column(s)"
        Me.Chk_RemoveBlankColumns.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(53, 78)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(323, 13)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "- Removes columns where both header and cells values are empty."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(53, 136)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(264, 26)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "- Removes columns where only cells values are empty." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  Header" & 
    " may have values."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rb_Worksheet)
        Me.GroupBox1.Controls.Add(Me.Rb_Workbook)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(418, 42)
        Me.GroupBox1.TabIndex = 25
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Sheet Option :"
        '
        'Rb_Worksheet
        '
        Me.Rb_Worksheet.AutoSize = True
        Me.Rb_Worksheet.Checked = True
        Me.Rb_Worksheet.Location = New System.Drawing.Point(52, 18)
        Me.Rb_Worksheet.Name = "Rb_Worksheet"
        Me.Rb_Worksheet.Size = New System.Drawing.Size(77, 17)
        Me.Rb_Worksheet.TabIndex = 11
        Me.Rb_Worksheet.TabStop = True
        Me.Rb_Worksheet.Text = "Worksheet"
        Me.Rb_Worksheet.UseVisualStyleBackColor = True
        '
        'Rb_Workbook
        '
        Me.Rb_Workbook.AutoSize = True
        Me.Rb_Workbook.Location = New System.Drawing.Point(169, 18)
        Me.Rb_Workbook.Name = "Rb_Workbook"
        Me.Rb_Workbook.Size = New System.Drawing.Size(75, 17)
        Me.Rb_Workbook.TabIndex = 12
        Me.Rb_Workbook.Text = "Workbook"
        Me.Rb_Workbook.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(81, 182)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 25)
        Me.Btn_QuickTip.TabIndex = 26
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_RemoveEmptyColumn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(426, 212)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Chk_RemoveBlankColumns)
        Me.Controls.Add(Me.Chk_RemoveEmptyColumns)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_RemoveEmptyColumn"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Delete Empty / Blank Column(s)"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Chk_RemoveEmptyColumns As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_RemoveBlankColumns As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Worksheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Workbook As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
