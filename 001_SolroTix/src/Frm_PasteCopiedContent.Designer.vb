<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_PasteCopiedContent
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_PasteCopiedContent))
        Me.Txt_BodyMsg = New Wincer_HtmlTextEditor.TextControl.Editor()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Btn_Send = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Txt_Subject = New System.Windows.Forms.TextBox()
        Me.Txt_MailName = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Btn_ViewAllAttachements = New System.Windows.Forms.Button()
        Me.Btn_Attachement = New System.Windows.Forms.Button()
        Me.Btn_Browse = New System.Windows.Forms.Button()
        Me.Txt_Attachment = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Txt_BodyMsg
        '
        Me.Txt_BodyMsg.BodyBackgroundColor = System.Drawing.Color.White
        Me.Txt_BodyMsg.BodyHtml = Nothing
        Me.Txt_BodyMsg.BodyText = Nothing
        Me.Txt_BodyMsg.DocumentText = resources.GetString("Txt_BodyMsg.DocumentText")
        Me.Txt_BodyMsg.EditorBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Txt_BodyMsg.EditorForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Txt_BodyMsg.FontSize = Wincer_HtmlTextEditor.TextControl.FontSize.Medium
        Me.Txt_BodyMsg.Html = Nothing
        Me.Txt_BodyMsg.Location = New System.Drawing.Point(11, 22)
        Me.Txt_BodyMsg.Name = "Txt_BodyMsg"
        Me.Txt_BodyMsg.Size = New System.Drawing.Size(600, 300)
        Me.Txt_BodyMsg.TabIndex = 43
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Txt_BodyMsg)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 103)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(625, 330)
        Me.GroupBox1.TabIndex = 44
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Paste Copied Text :"
        '
        'Btn_Send
        '
        Me.Btn_Send.Location = New System.Drawing.Point(480, 435)
        Me.Btn_Send.Name = "Btn_Send"
        Me.Btn_Send.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Send.TabIndex = 46
        Me.Btn_Send.Text = "Send"
        Me.Btn_Send.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(561, 435)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 45
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Txt_Subject
        '
        Me.Txt_Subject.Location = New System.Drawing.Point(405, 10)
        Me.Txt_Subject.Name = "Txt_Subject"
        Me.Txt_Subject.Size = New System.Drawing.Size(220, 20)
        Me.Txt_Subject.TabIndex = 50
        Me.Txt_Subject.Text = "WinCAAT Licensing Details"
        '
        'Txt_MailName
        '
        Me.Txt_MailName.Location = New System.Drawing.Point(101, 10)
        Me.Txt_MailName.Name = "Txt_MailName"
        Me.Txt_MailName.Size = New System.Drawing.Size(220, 20)
        Me.Txt_MailName.TabIndex = 49
        Me.Txt_MailName.Text = "Sample Trading Co"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(18, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(77, 13)
        Me.Label9.TabIndex = 48
        Me.Label9.Text = "Mailing Name :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(350, 10)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 13)
        Me.Label8.TabIndex = 47
        Me.Label8.Text = "Subject :"
        '
        'Btn_ViewAllAttachements
        '
        Me.Btn_ViewAllAttachements.Location = New System.Drawing.Point(181, 71)
        Me.Btn_ViewAllAttachements.Name = "Btn_ViewAllAttachements"
        Me.Btn_ViewAllAttachements.Size = New System.Drawing.Size(110, 23)
        Me.Btn_ViewAllAttachements.TabIndex = 55
        Me.Btn_ViewAllAttachements.Text = "View Attachment(s)"
        Me.Btn_ViewAllAttachements.UseVisualStyleBackColor = True
        '
        'Btn_Attachement
        '
        Me.Btn_Attachement.Location = New System.Drawing.Point(101, 71)
        Me.Btn_Attachement.Name = "Btn_Attachement"
        Me.Btn_Attachement.Size = New System.Drawing.Size(74, 23)
        Me.Btn_Attachement.TabIndex = 54
        Me.Btn_Attachement.Text = "Add"
        Me.Btn_Attachement.UseVisualStyleBackColor = True
        '
        'Btn_Browse
        '
        Me.Btn_Browse.Location = New System.Drawing.Point(550, 45)
        Me.Btn_Browse.Name = "Btn_Browse"
        Me.Btn_Browse.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Browse.TabIndex = 53
        Me.Btn_Browse.Text = "Browse"
        Me.Btn_Browse.UseVisualStyleBackColor = True
        '
        'Txt_Attachment
        '
        Me.Txt_Attachment.Location = New System.Drawing.Point(101, 46)
        Me.Txt_Attachment.Name = "Txt_Attachment"
        Me.Txt_Attachment.Size = New System.Drawing.Size(443, 20)
        Me.Txt_Attachment.TabIndex = 52
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(28, 46)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 13)
        Me.Label6.TabIndex = 51
        Me.Label6.Text = "Attachment :"
        '
        'Frm_PasteCopiedContent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(644, 461)
        Me.Controls.Add(Me.Btn_ViewAllAttachements)
        Me.Controls.Add(Me.Btn_Attachement)
        Me.Controls.Add(Me.Btn_Browse)
        Me.Controls.Add(Me.Txt_Attachment)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Txt_Subject)
        Me.Controls.Add(Me.Txt_MailName)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Btn_Send)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_PasteCopiedContent"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Paste Copied Doc File Content"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Txt_BodyMsg As Wincer_HtmlTextEditor.TextControl.Editor
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_Send As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Txt_Subject As System.Windows.Forms.TextBox
    Friend WithEvents Txt_MailName As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Btn_ViewAllAttachements As System.Windows.Forms.Button
    Friend WithEvents Btn_Attachement As System.Windows.Forms.Button
    Friend WithEvents Btn_Browse As System.Windows.Forms.Button
    Friend WithEvents Txt_Attachment As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
