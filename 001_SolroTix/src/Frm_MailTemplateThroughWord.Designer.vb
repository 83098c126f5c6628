<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_MailTemplateThroughWord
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_MailTemplateThroughWord))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Btn_ViewAllAttachements = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Btn_Browse2SelectFile = New System.Windows.Forms.Button()
        Me.Txt_SelectedFile2Send = New System.Windows.Forms.TextBox()
        Me.Btn_Attachement = New System.Windows.Forms.Button()
        Me.Btn_Browse = New System.Windows.Forms.Button()
        Me.Txt_Attachment = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Txt_Signature = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Txt_Subject = New System.Windows.Forms.TextBox()
        Me.Txt_MailName = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Btn_Send = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Btn_ViewAllAttachements)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.Btn_Attachement)
        Me.GroupBox1.Controls.Add(Me.Btn_Browse)
        Me.GroupBox1.Controls.Add(Me.Txt_Attachment)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Txt_Signature)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Txt_Subject)
        Me.GroupBox1.Controls.Add(Me.Txt_MailName)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(565, 320)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Mail Content :"
        '
        'Btn_ViewAllAttachements
        '
        Me.Btn_ViewAllAttachements.Location = New System.Drawing.Point(103, 289)
        Me.Btn_ViewAllAttachements.Name = "Btn_ViewAllAttachements"
        Me.Btn_ViewAllAttachements.Size = New System.Drawing.Size(110, 23)
        Me.Btn_ViewAllAttachements.TabIndex = 33
        Me.Btn_ViewAllAttachements.Text = "View Attachment(s)"
        Me.Btn_ViewAllAttachements.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Btn_Browse2SelectFile)
        Me.GroupBox2.Controls.Add(Me.Txt_SelectedFile2Send)
        Me.GroupBox2.Location = New System.Drawing.Point(23, 76)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(524, 85)
        Me.GroupBox2.TabIndex = 32
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select File To Send :"
        '
        'Btn_Browse2SelectFile
        '
        Me.Btn_Browse2SelectFile.Location = New System.Drawing.Point(10, 50)
        Me.Btn_Browse2SelectFile.Name = "Btn_Browse2SelectFile"
        Me.Btn_Browse2SelectFile.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Browse2SelectFile.TabIndex = 31
        Me.Btn_Browse2SelectFile.Text = "Browse"
        Me.Btn_Browse2SelectFile.UseVisualStyleBackColor = True
        '
        'Txt_SelectedFile2Send
        '
        Me.Txt_SelectedFile2Send.Location = New System.Drawing.Point(10, 24)
        Me.Txt_SelectedFile2Send.Name = "Txt_SelectedFile2Send"
        Me.Txt_SelectedFile2Send.Size = New System.Drawing.Size(491, 20)
        Me.Txt_SelectedFile2Send.TabIndex = 30
        '
        'Btn_Attachement
        '
        Me.Btn_Attachement.Location = New System.Drawing.Point(23, 289)
        Me.Btn_Attachement.Name = "Btn_Attachement"
        Me.Btn_Attachement.Size = New System.Drawing.Size(74, 23)
        Me.Btn_Attachement.TabIndex = 31
        Me.Btn_Attachement.Text = "Add"
        Me.Btn_Attachement.UseVisualStyleBackColor = True
        '
        'Btn_Browse
        '
        Me.Btn_Browse.Location = New System.Drawing.Point(472, 262)
        Me.Btn_Browse.Name = "Btn_Browse"
        Me.Btn_Browse.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Browse.TabIndex = 30
        Me.Btn_Browse.Text = "Browse"
        Me.Btn_Browse.UseVisualStyleBackColor = True
        '
        'Txt_Attachment
        '
        Me.Txt_Attachment.Location = New System.Drawing.Point(23, 264)
        Me.Txt_Attachment.Name = "Txt_Attachment"
        Me.Txt_Attachment.Size = New System.Drawing.Size(443, 20)
        Me.Txt_Attachment.TabIndex = 29
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(20, 245)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 13)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Attachment :"
        '
        'Txt_Signature
        '
        Me.Txt_Signature.Location = New System.Drawing.Point(23, 188)
        Me.Txt_Signature.Multiline = True
        Me.Txt_Signature.Name = "Txt_Signature"
        Me.Txt_Signature.Size = New System.Drawing.Size(524, 50)
        Me.Txt_Signature.TabIndex = 27
        Me.Txt_Signature.Text = "Regards," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Prisarex Team"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(20, 169)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 13)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "Signature :"
        '
        'Txt_Subject
        '
        Me.Txt_Subject.Location = New System.Drawing.Point(301, 39)
        Me.Txt_Subject.Name = "Txt_Subject"
        Me.Txt_Subject.Size = New System.Drawing.Size(246, 20)
        Me.Txt_Subject.TabIndex = 25
        Me.Txt_Subject.Text = "WinCAAT Licensing Details"
        '
        'Txt_MailName
        '
        Me.Txt_MailName.Location = New System.Drawing.Point(23, 39)
        Me.Txt_MailName.Name = "Txt_MailName"
        Me.Txt_MailName.Size = New System.Drawing.Size(246, 20)
        Me.Txt_MailName.TabIndex = 24
        Me.Txt_MailName.Text = "Prisarex Infotech Ltd"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(20, 21)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(77, 13)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Mailing Name :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(298, 21)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 13)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Subject :"
        '
        'Btn_Send
        '
        Me.Btn_Send.Location = New System.Drawing.Point(416, 330)
        Me.Btn_Send.Name = "Btn_Send"
        Me.Btn_Send.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Send.TabIndex = 9
        Me.Btn_Send.Text = "OK"
        Me.Btn_Send.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(497, 330)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 8
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Frm_MailTemplateThroughWord
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(574, 356)
        Me.Controls.Add(Me.Btn_Send)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_MailTemplateThroughWord"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mail Content Template"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_Subject As System.Windows.Forms.TextBox
    Friend WithEvents Txt_MailName As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Txt_Signature As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Btn_Attachement As System.Windows.Forms.Button
    Friend WithEvents Btn_Browse As System.Windows.Forms.Button
    Friend WithEvents Txt_Attachment As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_Send As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Browse2SelectFile As System.Windows.Forms.Button
    Friend WithEvents Txt_SelectedFile2Send As System.Windows.Forms.TextBox
    Friend WithEvents Btn_ViewAllAttachements As System.Windows.Forms.Button
End Class
