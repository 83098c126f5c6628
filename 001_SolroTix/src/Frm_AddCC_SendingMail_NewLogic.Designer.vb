<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_AddCC_SendingMail_NewLogic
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_AddCC_SendingMail_NewLogic))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Txt_CCMailIDs = New System.Windows.Forms.TextBox()
        Me.Chk_AddCC = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Txt_AddBccMailIDs = New System.Windows.Forms.TextBox()
        Me.Chk_AddBcc = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Btn_Send = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Txt_CCMailIDs)
        Me.GroupBox1.Controls.Add(Me.Chk_AddCC)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(445, 135)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Txt_CCMailIDs
        '
        Me.Txt_CCMailIDs.Enabled = False
        Me.Txt_CCMailIDs.Location = New System.Drawing.Point(41, 37)
        Me.Txt_CCMailIDs.Multiline = True
        Me.Txt_CCMailIDs.Name = "Txt_CCMailIDs"
        Me.Txt_CCMailIDs.Size = New System.Drawing.Size(375, 90)
        Me.Txt_CCMailIDs.TabIndex = 1
        '
        'Chk_AddCC
        '
        Me.Chk_AddCC.AutoSize = True
        Me.Chk_AddCC.Location = New System.Drawing.Point(20, 14)
        Me.Chk_AddCC.Name = "Chk_AddCC"
        Me.Chk_AddCC.Size = New System.Drawing.Size(62, 17)
        Me.Chk_AddCC.TabIndex = 0
        Me.Chk_AddCC.Text = "Add CC"
        Me.Chk_AddCC.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Txt_AddBccMailIDs)
        Me.GroupBox2.Controls.Add(Me.Chk_AddBcc)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 144)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(445, 135)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'Txt_AddBccMailIDs
        '
        Me.Txt_AddBccMailIDs.Enabled = False
        Me.Txt_AddBccMailIDs.Location = New System.Drawing.Point(41, 37)
        Me.Txt_AddBccMailIDs.Multiline = True
        Me.Txt_AddBccMailIDs.Name = "Txt_AddBccMailIDs"
        Me.Txt_AddBccMailIDs.Size = New System.Drawing.Size(375, 90)
        Me.Txt_AddBccMailIDs.TabIndex = 2
        '
        'Chk_AddBcc
        '
        Me.Chk_AddBcc.AutoSize = True
        Me.Chk_AddBcc.Location = New System.Drawing.Point(20, 14)
        Me.Chk_AddBcc.Name = "Chk_AddBcc"
        Me.Chk_AddBcc.Size = New System.Drawing.Size(67, 17)
        Me.Chk_AddBcc.TabIndex = 0
        Me.Chk_AddBcc.Text = "Add Bcc"
        Me.Chk_AddBcc.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(6, 285)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(286, 26)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "*Note:Separate Multiple EMail IDs with comma (,)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Example: 123@gmail.co" &
    "m, abc@yahoo.com"
        '
        'Btn_Send
        '
        Me.Btn_Send.Location = New System.Drawing.Point(296, 288)
        Me.Btn_Send.Name = "Btn_Send"
        Me.Btn_Send.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Send.TabIndex = 9
        Me.Btn_Send.Text = "OK"
        Me.Btn_Send.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(375, 288)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 8
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Frm_AddCC_SendingMail_NewLogic
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(456, 321)
        Me.Controls.Add(Me.Btn_Send)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_AddCC_SendingMail_NewLogic"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add CC / Bcc"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_AddCC As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_AddBcc As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_CCMailIDs As System.Windows.Forms.TextBox
    Friend WithEvents Txt_AddBccMailIDs As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Btn_Send As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
End Class
