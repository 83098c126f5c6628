<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_AddCC_SendingMail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_AddCC_SendingMail))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Txt_MailID8 = New System.Windows.Forms.TextBox()
        Me.Txt_MailID7 = New System.Windows.Forms.TextBox()
        Me.Txt_MailID6 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Txt_MailID5 = New System.Windows.Forms.TextBox()
        Me.Txt_MailID4 = New System.Windows.Forms.TextBox()
        Me.Txt_MailID3 = New System.Windows.Forms.TextBox()
        Me.Txt_MailID2 = New System.Windows.Forms.TextBox()
        Me.Txt_MailID1 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Btn_Send = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Rb_CC1 = New System.Windows.Forms.RadioButton()
        Me.Rb_Bcc1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Rb_Bcc2 = New System.Windows.Forms.RadioButton()
        Me.Rb_CC2 = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Rb_Bcc3 = New System.Windows.Forms.RadioButton()
        Me.Rb_CC3 = New System.Windows.Forms.RadioButton()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Rb_Bcc4 = New System.Windows.Forms.RadioButton()
        Me.Rb_CC4 = New System.Windows.Forms.RadioButton()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Rb_Bcc5 = New System.Windows.Forms.RadioButton()
        Me.Rb_CC5 = New System.Windows.Forms.RadioButton()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Rb_Bcc6 = New System.Windows.Forms.RadioButton()
        Me.Rb_CC6 = New System.Windows.Forms.RadioButton()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Rb_Bcc7 = New System.Windows.Forms.RadioButton()
        Me.Rb_CC7 = New System.Windows.Forms.RadioButton()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Rb_Bcc8 = New System.Windows.Forms.RadioButton()
        Me.Rb_CC8 = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Txt_MailID8)
        Me.GroupBox1.Controls.Add(Me.Txt_MailID7)
        Me.GroupBox1.Controls.Add(Me.Txt_MailID6)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Txt_MailID5)
        Me.GroupBox1.Controls.Add(Me.Txt_MailID4)
        Me.GroupBox1.Controls.Add(Me.Txt_MailID3)
        Me.GroupBox1.Controls.Add(Me.Txt_MailID2)
        Me.GroupBox1.Controls.Add(Me.Txt_MailID1)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(360, 260)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Enter Mail ID to Add CC/Bcc :"
        '
        'Txt_MailID8
        '
        Me.Txt_MailID8.Location = New System.Drawing.Point(109, 233)
        Me.Txt_MailID8.Name = "Txt_MailID8"
        Me.Txt_MailID8.Size = New System.Drawing.Size(236, 20)
        Me.Txt_MailID8.TabIndex = 15
        '
        'Txt_MailID7
        '
        Me.Txt_MailID7.Location = New System.Drawing.Point(109, 203)
        Me.Txt_MailID7.Name = "Txt_MailID7"
        Me.Txt_MailID7.Size = New System.Drawing.Size(236, 20)
        Me.Txt_MailID7.TabIndex = 14
        '
        'Txt_MailID6
        '
        Me.Txt_MailID6.Location = New System.Drawing.Point(109, 172)
        Me.Txt_MailID6.Name = "Txt_MailID6"
        Me.Txt_MailID6.Size = New System.Drawing.Size(236, 20)
        Me.Txt_MailID6.TabIndex = 13
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(17, 172)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(83, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Enter Mail ID 6 :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(17, 203)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(83, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Enter Mail ID 7 :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(17, 233)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(83, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Enter Mail ID 8 :"
        '
        'Txt_MailID5
        '
        Me.Txt_MailID5.Location = New System.Drawing.Point(109, 142)
        Me.Txt_MailID5.Name = "Txt_MailID5"
        Me.Txt_MailID5.Size = New System.Drawing.Size(236, 20)
        Me.Txt_MailID5.TabIndex = 9
        '
        'Txt_MailID4
        '
        Me.Txt_MailID4.Location = New System.Drawing.Point(109, 112)
        Me.Txt_MailID4.Name = "Txt_MailID4"
        Me.Txt_MailID4.Size = New System.Drawing.Size(236, 20)
        Me.Txt_MailID4.TabIndex = 8
        '
        'Txt_MailID3
        '
        Me.Txt_MailID3.Location = New System.Drawing.Point(109, 84)
        Me.Txt_MailID3.Name = "Txt_MailID3"
        Me.Txt_MailID3.Size = New System.Drawing.Size(236, 20)
        Me.Txt_MailID3.TabIndex = 7
        '
        'Txt_MailID2
        '
        Me.Txt_MailID2.Location = New System.Drawing.Point(109, 53)
        Me.Txt_MailID2.Name = "Txt_MailID2"
        Me.Txt_MailID2.Size = New System.Drawing.Size(236, 20)
        Me.Txt_MailID2.TabIndex = 6
        '
        'Txt_MailID1
        '
        Me.Txt_MailID1.Location = New System.Drawing.Point(109, 23)
        Me.Txt_MailID1.Name = "Txt_MailID1"
        Me.Txt_MailID1.Size = New System.Drawing.Size(236, 20)
        Me.Txt_MailID1.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(17, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(83, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Enter Mail ID 2 :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(17, 84)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Enter Mail ID 3 :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Enter Mail ID 4 :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 142)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Enter Mail ID 5 :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Enter Mail ID 1 :"
        '
        'Btn_Send
        '
        Me.Btn_Send.Location = New System.Drawing.Point(387, 270)
        Me.Btn_Send.Name = "Btn_Send"
        Me.Btn_Send.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Send.TabIndex = 7
        Me.Btn_Send.Text = "OK"
        Me.Btn_Send.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(468, 270)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 6
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox10)
        Me.GroupBox2.Controls.Add(Me.GroupBox9)
        Me.GroupBox2.Controls.Add(Me.GroupBox8)
        Me.GroupBox2.Controls.Add(Me.GroupBox7)
        Me.GroupBox2.Controls.Add(Me.GroupBox6)
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Location = New System.Drawing.Point(371, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(170, 260)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select CC/Bcc :"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Rb_Bcc1)
        Me.GroupBox3.Controls.Add(Me.Rb_CC1)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 16)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(156, 30)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'Rb_CC1
        '
        Me.Rb_CC1.AutoSize = True
        Me.Rb_CC1.Checked = True
        Me.Rb_CC1.Location = New System.Drawing.Point(18, 9)
        Me.Rb_CC1.Name = "Rb_CC1"
        Me.Rb_CC1.Size = New System.Drawing.Size(39, 17)
        Me.Rb_CC1.TabIndex = 0
        Me.Rb_CC1.TabStop = True
        Me.Rb_CC1.Text = "CC"
        Me.Rb_CC1.UseVisualStyleBackColor = True
        '
        'Rb_Bcc1
        '
        Me.Rb_Bcc1.AutoSize = True
        Me.Rb_Bcc1.Location = New System.Drawing.Point(91, 9)
        Me.Rb_Bcc1.Name = "Rb_Bcc1"
        Me.Rb_Bcc1.Size = New System.Drawing.Size(44, 17)
        Me.Rb_Bcc1.TabIndex = 1
        Me.Rb_Bcc1.Text = "Bcc"
        Me.Rb_Bcc1.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Rb_Bcc2)
        Me.GroupBox4.Controls.Add(Me.Rb_CC2)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 46)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(156, 30)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        '
        'Rb_Bcc2
        '
        Me.Rb_Bcc2.AutoSize = True
        Me.Rb_Bcc2.Location = New System.Drawing.Point(91, 9)
        Me.Rb_Bcc2.Name = "Rb_Bcc2"
        Me.Rb_Bcc2.Size = New System.Drawing.Size(44, 17)
        Me.Rb_Bcc2.TabIndex = 1
        Me.Rb_Bcc2.Text = "Bcc"
        Me.Rb_Bcc2.UseVisualStyleBackColor = True
        '
        'Rb_CC2
        '
        Me.Rb_CC2.AutoSize = True
        Me.Rb_CC2.Checked = True
        Me.Rb_CC2.Location = New System.Drawing.Point(18, 9)
        Me.Rb_CC2.Name = "Rb_CC2"
        Me.Rb_CC2.Size = New System.Drawing.Size(39, 17)
        Me.Rb_CC2.TabIndex = 0
        Me.Rb_CC2.TabStop = True
        Me.Rb_CC2.Text = "CC"
        Me.Rb_CC2.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Rb_Bcc3)
        Me.GroupBox5.Controls.Add(Me.Rb_CC3)
        Me.GroupBox5.Location = New System.Drawing.Point(7, 76)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(156, 30)
        Me.GroupBox5.TabIndex = 2
        Me.GroupBox5.TabStop = False
        '
        'Rb_Bcc3
        '
        Me.Rb_Bcc3.AutoSize = True
        Me.Rb_Bcc3.Location = New System.Drawing.Point(91, 9)
        Me.Rb_Bcc3.Name = "Rb_Bcc3"
        Me.Rb_Bcc3.Size = New System.Drawing.Size(44, 17)
        Me.Rb_Bcc3.TabIndex = 1
        Me.Rb_Bcc3.Text = "Bcc"
        Me.Rb_Bcc3.UseVisualStyleBackColor = True
        '
        'Rb_CC3
        '
        Me.Rb_CC3.AutoSize = True
        Me.Rb_CC3.Checked = True
        Me.Rb_CC3.Location = New System.Drawing.Point(18, 9)
        Me.Rb_CC3.Name = "Rb_CC3"
        Me.Rb_CC3.Size = New System.Drawing.Size(39, 17)
        Me.Rb_CC3.TabIndex = 0
        Me.Rb_CC3.TabStop = True
        Me.Rb_CC3.Text = "CC"
        Me.Rb_CC3.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Rb_Bcc4)
        Me.GroupBox6.Controls.Add(Me.Rb_CC4)
        Me.GroupBox6.Location = New System.Drawing.Point(7, 106)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(156, 30)
        Me.GroupBox6.TabIndex = 3
        Me.GroupBox6.TabStop = False
        '
        'Rb_Bcc4
        '
        Me.Rb_Bcc4.AutoSize = True
        Me.Rb_Bcc4.Location = New System.Drawing.Point(91, 9)
        Me.Rb_Bcc4.Name = "Rb_Bcc4"
        Me.Rb_Bcc4.Size = New System.Drawing.Size(44, 17)
        Me.Rb_Bcc4.TabIndex = 1
        Me.Rb_Bcc4.Text = "Bcc"
        Me.Rb_Bcc4.UseVisualStyleBackColor = True
        '
        'Rb_CC4
        '
        Me.Rb_CC4.AutoSize = True
        Me.Rb_CC4.Checked = True
        Me.Rb_CC4.Location = New System.Drawing.Point(18, 9)
        Me.Rb_CC4.Name = "Rb_CC4"
        Me.Rb_CC4.Size = New System.Drawing.Size(39, 17)
        Me.Rb_CC4.TabIndex = 0
        Me.Rb_CC4.TabStop = True
        Me.Rb_CC4.Text = "CC"
        Me.Rb_CC4.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Rb_Bcc5)
        Me.GroupBox7.Controls.Add(Me.Rb_CC5)
        Me.GroupBox7.Location = New System.Drawing.Point(7, 136)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(156, 30)
        Me.GroupBox7.TabIndex = 4
        Me.GroupBox7.TabStop = False
        '
        'Rb_Bcc5
        '
        Me.Rb_Bcc5.AutoSize = True
        Me.Rb_Bcc5.Location = New System.Drawing.Point(91, 9)
        Me.Rb_Bcc5.Name = "Rb_Bcc5"
        Me.Rb_Bcc5.Size = New System.Drawing.Size(44, 17)
        Me.Rb_Bcc5.TabIndex = 1
        Me.Rb_Bcc5.Text = "Bcc"
        Me.Rb_Bcc5.UseVisualStyleBackColor = True
        '
        'Rb_CC5
        '
        Me.Rb_CC5.AutoSize = True
        Me.Rb_CC5.Checked = True
        Me.Rb_CC5.Location = New System.Drawing.Point(18, 9)
        Me.Rb_CC5.Name = "Rb_CC5"
        Me.Rb_CC5.Size = New System.Drawing.Size(39, 17)
        Me.Rb_CC5.TabIndex = 0
        Me.Rb_CC5.TabStop = True
        Me.Rb_CC5.Text = "CC"
        Me.Rb_CC5.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Rb_Bcc6)
        Me.GroupBox8.Controls.Add(Me.Rb_CC6)
        Me.GroupBox8.Location = New System.Drawing.Point(7, 166)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(156, 30)
        Me.GroupBox8.TabIndex = 5
        Me.GroupBox8.TabStop = False
        '
        'Rb_Bcc6
        '
        Me.Rb_Bcc6.AutoSize = True
        Me.Rb_Bcc6.Location = New System.Drawing.Point(91, 9)
        Me.Rb_Bcc6.Name = "Rb_Bcc6"
        Me.Rb_Bcc6.Size = New System.Drawing.Size(44, 17)
        Me.Rb_Bcc6.TabIndex = 1
        Me.Rb_Bcc6.Text = "Bcc"
        Me.Rb_Bcc6.UseVisualStyleBackColor = True
        '
        'Rb_CC6
        '
        Me.Rb_CC6.AutoSize = True
        Me.Rb_CC6.Checked = True
        Me.Rb_CC6.Location = New System.Drawing.Point(18, 9)
        Me.Rb_CC6.Name = "Rb_CC6"
        Me.Rb_CC6.Size = New System.Drawing.Size(39, 17)
        Me.Rb_CC6.TabIndex = 0
        Me.Rb_CC6.TabStop = True
        Me.Rb_CC6.Text = "CC"
        Me.Rb_CC6.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Rb_Bcc7)
        Me.GroupBox9.Controls.Add(Me.Rb_CC7)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 196)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(156, 30)
        Me.GroupBox9.TabIndex = 6
        Me.GroupBox9.TabStop = False
        '
        'Rb_Bcc7
        '
        Me.Rb_Bcc7.AutoSize = True
        Me.Rb_Bcc7.Location = New System.Drawing.Point(91, 9)
        Me.Rb_Bcc7.Name = "Rb_Bcc7"
        Me.Rb_Bcc7.Size = New System.Drawing.Size(44, 17)
        Me.Rb_Bcc7.TabIndex = 1
        Me.Rb_Bcc7.Text = "Bcc"
        Me.Rb_Bcc7.UseVisualStyleBackColor = True
        '
        'Rb_CC7
        '
        Me.Rb_CC7.AutoSize = True
        Me.Rb_CC7.Checked = True
        Me.Rb_CC7.Location = New System.Drawing.Point(19, 9)
        Me.Rb_CC7.Name = "Rb_CC7"
        Me.Rb_CC7.Size = New System.Drawing.Size(39, 17)
        Me.Rb_CC7.TabIndex = 0
        Me.Rb_CC7.TabStop = True
        Me.Rb_CC7.Text = "CC"
        Me.Rb_CC7.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Rb_Bcc8)
        Me.GroupBox10.Controls.Add(Me.Rb_CC8)
        Me.GroupBox10.Location = New System.Drawing.Point(6, 227)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(156, 30)
        Me.GroupBox10.TabIndex = 7
        Me.GroupBox10.TabStop = False
        '
        'Rb_Bcc8
        '
        Me.Rb_Bcc8.AutoSize = True
        Me.Rb_Bcc8.Location = New System.Drawing.Point(91, 9)
        Me.Rb_Bcc8.Name = "Rb_Bcc8"
        Me.Rb_Bcc8.Size = New System.Drawing.Size(44, 17)
        Me.Rb_Bcc8.TabIndex = 1
        Me.Rb_Bcc8.Text = "Bcc"
        Me.Rb_Bcc8.UseVisualStyleBackColor = True
        '
        'Rb_CC8
        '
        Me.Rb_CC8.AutoSize = True
        Me.Rb_CC8.Checked = True
        Me.Rb_CC8.Location = New System.Drawing.Point(19, 9)
        Me.Rb_CC8.Name = "Rb_CC8"
        Me.Rb_CC8.Size = New System.Drawing.Size(39, 17)
        Me.Rb_CC8.TabIndex = 0
        Me.Rb_CC8.TabStop = True
        Me.Rb_CC8.Text = "CC"
        Me.Rb_CC8.UseVisualStyleBackColor = True
        '
        'Frm_AddCC_SendingMail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(544, 296)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Btn_Send)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_AddCC_SendingMail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add CC"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.ResumeLayout(False)

End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_Send As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Txt_MailID5 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_MailID4 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_MailID3 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_MailID2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_MailID1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_MailID8 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_MailID7 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_MailID6 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Bcc1 As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_CC1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Bcc2 As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_CC2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Bcc3 As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_CC3 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Bcc4 As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_CC4 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Bcc5 As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_CC5 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Bcc6 As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_CC6 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Bcc7 As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_CC7 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Bcc8 As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_CC8 As System.Windows.Forms.RadioButton
End Class
