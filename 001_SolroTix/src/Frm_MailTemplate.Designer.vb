<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_MailTemplate
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    'The layout is written in code (no .resx): every control is created and placed here.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Txt_MailName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Txt_Subject = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_Salutation = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Txt_Body1 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Txt_Body2 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Txt_Body3 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Txt_Body4 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Txt_Signature = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Txt_Attachment = New System.Windows.Forms.TextBox()
        Me.Btn_Browse = New System.Windows.Forms.Button()
        Me.Btn_Attachement = New System.Windows.Forms.Button()
        Me.Btn_ViewAllAttachements = New System.Windows.Forms.Button()
        Me.Btn_Ok = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Sender Name"
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(110, 20)
        Me.Label1.AutoSize = False
        '
        'Txt_MailName
        '
        Me.Txt_MailName.Name = "Txt_MailName"
        Me.Txt_MailName.Text = ""
        Me.Txt_MailName.Location = New System.Drawing.Point(130, 12)
        Me.Txt_MailName.Size = New System.Drawing.Size(398, 20)
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Subject"
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Size = New System.Drawing.Size(110, 20)
        Me.Label2.AutoSize = False
        '
        'Txt_Subject
        '
        Me.Txt_Subject.Name = "Txt_Subject"
        Me.Txt_Subject.Text = ""
        Me.Txt_Subject.Location = New System.Drawing.Point(130, 42)
        Me.Txt_Subject.Size = New System.Drawing.Size(398, 20)
        '
        'Label3
        '
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Salutation"
        Me.Label3.Location = New System.Drawing.Point(12, 75)
        Me.Label3.Size = New System.Drawing.Size(110, 20)
        Me.Label3.AutoSize = False
        '
        'Txt_Salutation
        '
        Me.Txt_Salutation.Name = "Txt_Salutation"
        Me.Txt_Salutation.Text = "Dear Sir/Madam,"
        Me.Txt_Salutation.Location = New System.Drawing.Point(130, 72)
        Me.Txt_Salutation.Size = New System.Drawing.Size(398, 20)
        '
        'Label4
        '
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Paragraph 1"
        Me.Label4.Location = New System.Drawing.Point(12, 105)
        Me.Label4.Size = New System.Drawing.Size(110, 20)
        Me.Label4.AutoSize = False
        '
        'Txt_Body1
        '
        Me.Txt_Body1.Name = "Txt_Body1"
        Me.Txt_Body1.Text = ""
        Me.Txt_Body1.Location = New System.Drawing.Point(130, 102)
        Me.Txt_Body1.Size = New System.Drawing.Size(398, 50)
        Me.Txt_Body1.Multiline = True
        '
        'Label5
        '
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Paragraph 2"
        Me.Label5.Location = New System.Drawing.Point(12, 162)
        Me.Label5.Size = New System.Drawing.Size(110, 20)
        Me.Label5.AutoSize = False
        '
        'Txt_Body2
        '
        Me.Txt_Body2.Name = "Txt_Body2"
        Me.Txt_Body2.Text = ""
        Me.Txt_Body2.Location = New System.Drawing.Point(130, 159)
        Me.Txt_Body2.Size = New System.Drawing.Size(398, 50)
        Me.Txt_Body2.Multiline = True
        '
        'Label6
        '
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Paragraph 3"
        Me.Label6.Location = New System.Drawing.Point(12, 219)
        Me.Label6.Size = New System.Drawing.Size(110, 20)
        Me.Label6.AutoSize = False
        '
        'Txt_Body3
        '
        Me.Txt_Body3.Name = "Txt_Body3"
        Me.Txt_Body3.Text = ""
        Me.Txt_Body3.Location = New System.Drawing.Point(130, 216)
        Me.Txt_Body3.Size = New System.Drawing.Size(398, 40)
        Me.Txt_Body3.Multiline = True
        '
        'Label7
        '
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Paragraph 4"
        Me.Label7.Location = New System.Drawing.Point(12, 266)
        Me.Label7.Size = New System.Drawing.Size(110, 20)
        Me.Label7.AutoSize = False
        '
        'Txt_Body4
        '
        Me.Txt_Body4.Name = "Txt_Body4"
        Me.Txt_Body4.Text = ""
        Me.Txt_Body4.Location = New System.Drawing.Point(130, 263)
        Me.Txt_Body4.Size = New System.Drawing.Size(398, 40)
        Me.Txt_Body4.Multiline = True
        '
        'Label8
        '
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Signature"
        Me.Label8.Location = New System.Drawing.Point(12, 313)
        Me.Label8.Size = New System.Drawing.Size(110, 20)
        Me.Label8.AutoSize = False
        '
        'Txt_Signature
        '
        Me.Txt_Signature.Name = "Txt_Signature"
        Me.Txt_Signature.Text = ""
        Me.Txt_Signature.Location = New System.Drawing.Point(130, 310)
        Me.Txt_Signature.Size = New System.Drawing.Size(398, 50)
        Me.Txt_Signature.Multiline = True
        '
        'Label9
        '
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Attachment"
        Me.Label9.Location = New System.Drawing.Point(12, 375)
        Me.Label9.Size = New System.Drawing.Size(110, 20)
        Me.Label9.AutoSize = False
        '
        'Txt_Attachment
        '
        Me.Txt_Attachment.Name = "Txt_Attachment"
        Me.Txt_Attachment.Text = ""
        Me.Txt_Attachment.Location = New System.Drawing.Point(130, 372)
        Me.Txt_Attachment.Size = New System.Drawing.Size(230, 20)
        '
        'Btn_Browse
        '
        Me.Btn_Browse.Name = "Btn_Browse"
        Me.Btn_Browse.Text = "Browse..."
        Me.Btn_Browse.Location = New System.Drawing.Point(366, 370)
        Me.Btn_Browse.Size = New System.Drawing.Size(75, 24)
        '
        'Btn_Attachement
        '
        Me.Btn_Attachement.Name = "Btn_Attachement"
        Me.Btn_Attachement.Text = "Add"
        Me.Btn_Attachement.Location = New System.Drawing.Point(447, 370)
        Me.Btn_Attachement.Size = New System.Drawing.Size(81, 24)
        '
        'Btn_ViewAllAttachements
        '
        Me.Btn_ViewAllAttachements.Name = "Btn_ViewAllAttachements"
        Me.Btn_ViewAllAttachements.Text = "View All Attachments"
        Me.Btn_ViewAllAttachements.Location = New System.Drawing.Point(130, 402)
        Me.Btn_ViewAllAttachements.Size = New System.Drawing.Size(160, 24)
        '
        'Btn_Ok
        '
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Text = "OK"
        Me.Btn_Ok.Location = New System.Drawing.Point(350, 482)
        Me.Btn_Ok.Size = New System.Drawing.Size(85, 26)
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.Location = New System.Drawing.Point(443, 482)
        Me.Btn_Cancel.Size = New System.Drawing.Size(85, 26)
        '
        'Frm_MailTemplate
        '
        Me.ClientSize = New System.Drawing.Size(540, 520)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Txt_MailName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Txt_Subject)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Txt_Salutation)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Txt_Body1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Txt_Body2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Txt_Body3)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Txt_Body4)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Txt_Signature)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Txt_Attachment)
        Me.Controls.Add(Me.Btn_Browse)
        Me.Controls.Add(Me.Btn_Attachement)
        Me.Controls.Add(Me.Btn_ViewAllAttachements)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.CancelButton = Me.Btn_Cancel
        Me.Name = "Frm_MailTemplate"
        Me.Text = "Mail Template"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Txt_MailName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Txt_Subject As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Txt_Salutation As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Txt_Body1 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Txt_Body2 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Txt_Body3 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Txt_Body4 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Txt_Signature As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Txt_Attachment As System.Windows.Forms.TextBox
    Friend WithEvents Btn_Browse As System.Windows.Forms.Button
    Friend WithEvents Btn_Attachement As System.Windows.Forms.Button
    Friend WithEvents Btn_ViewAllAttachements As System.Windows.Forms.Button
    Friend WithEvents Btn_Ok As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
End Class
