<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_ChartOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ChartOptions))
        Me.grp_SelectWorksheet = New System.Windows.Forms.GroupBox()
        Me.Grp_SelPos = New System.Windows.Forms.GroupBox()
        Me.rb_BelowData = New System.Windows.Forms.RadioButton()
        Me.rb_RightofData = New System.Windows.Forms.RadioButton()
        Me.grp_Selworksheet = New System.Windows.Forms.GroupBox()
        Me.rb_newsheet = New System.Windows.Forms.RadioButton()
        Me.rb_Activesheet = New System.Windows.Forms.RadioButton()
        Me.btn_Ok = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.grp_SelectWorksheet.SuspendLayout()
        Me.Grp_SelPos.SuspendLayout()
        Me.grp_Selworksheet.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'grp_SelectWorksheet
        '
        Me.grp_SelectWorksheet.Controls.Add(Me.Grp_SelPos)
        Me.grp_SelectWorksheet.Controls.Add(Me.grp_Selworksheet)
        Me.grp_SelectWorksheet.Location = New System.Drawing.Point(4, 65)
        Me.grp_SelectWorksheet.Name = "grp_SelectWorksheet"
        Me.grp_SelectWorksheet.Size = New System.Drawing.Size(292, 119)
        Me.grp_SelectWorksheet.TabIndex = 0
        Me.grp_SelectWorksheet.TabStop = False
        '
        'Grp_SelPos
        '
        Me.Grp_SelPos.Controls.Add(Me.rb_BelowData)
        Me.Grp_SelPos.Controls.Add(Me.rb_RightofData)
        Me.Grp_SelPos.Location = New System.Drawing.Point(18, 63)
        Me.Grp_SelPos.Name = "Grp_SelPos"
        Me.Grp_SelPos.Size = New System.Drawing.Size(259, 38)
        Me.Grp_SelPos.TabIndex = 12
        Me.Grp_SelPos.TabStop = False
        Me.Grp_SelPos.Text = "Select Position :"
        '
        'rb_BelowData
        '
        Me.rb_BelowData.AutoSize = True
        Me.rb_BelowData.Location = New System.Drawing.Point(163, 15)
        Me.rb_BelowData.Name = "rb_BelowData"
        Me.rb_BelowData.Size = New System.Drawing.Size(80, 17)
        Me.rb_BelowData.TabIndex = 1
        Me.rb_BelowData.Text = "Below Data"
        Me.rb_BelowData.UseVisualStyleBackColor = True
        '
        'rb_RightofData
        '
        Me.rb_RightofData.AutoSize = True
        Me.rb_RightofData.Checked = True
        Me.rb_RightofData.Location = New System.Drawing.Point(41, 15)
        Me.rb_RightofData.Name = "rb_RightofData"
        Me.rb_RightofData.Size = New System.Drawing.Size(88, 17)
        Me.rb_RightofData.TabIndex = 0
        Me.rb_RightofData.TabStop = True
        Me.rb_RightofData.Text = "Right of Data"
        Me.rb_RightofData.UseVisualStyleBackColor = True
        '
        'grp_Selworksheet
        '
        Me.grp_Selworksheet.Controls.Add(Me.rb_newsheet)
        Me.grp_Selworksheet.Controls.Add(Me.rb_Activesheet)
        Me.grp_Selworksheet.Location = New System.Drawing.Point(16, 19)
        Me.grp_Selworksheet.Name = "grp_Selworksheet"
        Me.grp_Selworksheet.Size = New System.Drawing.Size(259, 38)
        Me.grp_Selworksheet.TabIndex = 11
        Me.grp_Selworksheet.TabStop = False
        Me.grp_Selworksheet.Text = "Select Worksheet :"
        '
        'rb_newsheet
        '
        Me.rb_newsheet.AutoSize = True
        Me.rb_newsheet.Location = New System.Drawing.Point(163, 15)
        Me.rb_newsheet.Name = "rb_newsheet"
        Me.rb_newsheet.Size = New System.Drawing.Size(78, 17)
        Me.rb_newsheet.TabIndex = 1
        Me.rb_newsheet.Text = "New Sheet"
        Me.rb_newsheet.UseVisualStyleBackColor = True
        '
        'rb_Activesheet
        '
        Me.rb_Activesheet.AutoSize = True
        Me.rb_Activesheet.Checked = True
        Me.rb_Activesheet.Location = New System.Drawing.Point(41, 15)
        Me.rb_Activesheet.Name = "rb_Activesheet"
        Me.rb_Activesheet.Size = New System.Drawing.Size(86, 17)
        Me.rb_Activesheet.TabIndex = 0
        Me.rb_Activesheet.TabStop = True
        Me.rb_Activesheet.Text = "Active Sheet"
        Me.rb_Activesheet.UseVisualStyleBackColor = True
        '
        'btn_Ok
        '
        Me.btn_Ok.Location = New System.Drawing.Point(142, 214)
        Me.btn_Ok.Name = "btn_Ok"
        Me.btn_Ok.Size = New System.Drawing.Size(74, 28)
        Me.btn_Ok.TabIndex = 1
        Me.btn_Ok.Text = "Ok"
        Me.btn_Ok.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Location = New System.Drawing.Point(222, 214)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(74, 28)
        Me.btn_Cancel.TabIndex = 2
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioButton2)
        Me.GroupBox2.Controls.Add(Me.RadioButton1)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(292, 60)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(153, 19)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(85, 17)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "Display Form"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(32, 19)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(77, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Worksheet"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Frm_ChartOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 248)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.btn_Ok)
        Me.Controls.Add(Me.grp_SelectWorksheet)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_ChartOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Options"
        Me.grp_SelectWorksheet.ResumeLayout(False)
        Me.Grp_SelPos.ResumeLayout(False)
        Me.Grp_SelPos.PerformLayout()
        Me.grp_Selworksheet.ResumeLayout(False)
        Me.grp_Selworksheet.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grp_SelectWorksheet As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_SelPos As System.Windows.Forms.GroupBox
    Friend WithEvents rb_BelowData As System.Windows.Forms.RadioButton
    Friend WithEvents rb_RightofData As System.Windows.Forms.RadioButton
    Friend WithEvents grp_Selworksheet As System.Windows.Forms.GroupBox
    Friend WithEvents rb_newsheet As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Activesheet As System.Windows.Forms.RadioButton
    Friend WithEvents btn_Ok As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
End Class
