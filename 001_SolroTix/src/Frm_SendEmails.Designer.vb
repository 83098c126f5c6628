<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SendEmails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_SendEmails))
        Me.Rb_Range = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Rb_Colunm = New System.Windows.Forms.RadioButton()
        Me.Cbo_SelectColumns = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Chk_AddCC = New System.Windows.Forms.CheckBox()
        Me.Txt_EndingRange = New System.Windows.Forms.TextBox()
        Me.Txt_StartingRange = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Cbo_SelectWorksheet = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.Btn_Send = New System.Windows.Forms.Button()
        Me.Grp_ServerDetails = New System.Windows.Forms.GroupBox()
        Me.Chk_SSLCertification = New System.Windows.Forms.CheckBox()
        Me.Txt_PortNo = New System.Windows.Forms.TextBox()
        Me.Txt_ServerName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Cbo_SelectTypeofMails = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Grp_SelectColumnName = New System.Windows.Forms.GroupBox()
        Me.Grp_SelectedRange = New System.Windows.Forms.GroupBox()
        Me.Grp_MailDetails = New System.Windows.Forms.GroupBox()
        Me.Lbl_MailType = New System.Windows.Forms.Label()
        Me.Chk_ShowPassword = New System.Windows.Forms.CheckBox()
        Me.Txt_Password = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Txt_EmailId = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Grp_Template = New System.Windows.Forms.GroupBox()
        Me.Rb_CopyContent = New System.Windows.Forms.RadioButton()
        Me.Rb_Input = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.Grp_ServerDetails.SuspendLayout()
        Me.Grp_SelectColumnName.SuspendLayout()
        Me.Grp_SelectedRange.SuspendLayout()
        Me.Grp_MailDetails.SuspendLayout()
        Me.Grp_Template.SuspendLayout()
        Me.SuspendLayout()
        '
        'Rb_Range
        '
        Me.Rb_Range.AutoSize = True
        Me.Rb_Range.Location = New System.Drawing.Point(258, 12)
        Me.Rb_Range.Name = "Rb_Range"
        Me.Rb_Range.Size = New System.Drawing.Size(57, 17)
        Me.Rb_Range.TabIndex = 0
        Me.Rb_Range.Text = "Range"
        Me.Rb_Range.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rb_Colunm)
        Me.GroupBox1.Controls.Add(Me.Rb_Range)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 313)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(432, 35)
        Me.GroupBox1.TabIndex = 48
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Option :"
        '
        'Rb_Colunm
        '
        Me.Rb_Colunm.AutoSize = True
        Me.Rb_Colunm.Location = New System.Drawing.Point(140, 12)
        Me.Rb_Colunm.Name = "Rb_Colunm"
        Me.Rb_Colunm.Size = New System.Drawing.Size(60, 17)
        Me.Rb_Colunm.TabIndex = 1
        Me.Rb_Colunm.Text = "Column"
        Me.Rb_Colunm.UseVisualStyleBackColor = True
        '
        'Cbo_SelectColumns
        '
        Me.Cbo_SelectColumns.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SelectColumns.FormattingEnabled = True
        Me.Cbo_SelectColumns.Location = New System.Drawing.Point(140, 19)
        Me.Cbo_SelectColumns.Name = "Cbo_SelectColumns"
        Me.Cbo_SelectColumns.Size = New System.Drawing.Size(225, 21)
        Me.Cbo_SelectColumns.TabIndex = 26
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(41, 22)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(81, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Select Column :"
        '
        'Chk_AddCC
        '
        Me.Chk_AddCC.AutoSize = True
        Me.Chk_AddCC.Location = New System.Drawing.Point(148, 408)
        Me.Chk_AddCC.Name = "Chk_AddCC"
        Me.Chk_AddCC.Size = New System.Drawing.Size(92, 17)
        Me.Chk_AddCC.TabIndex = 46
        Me.Chk_AddCC.Text = "Add CC / Bcc"
        Me.Chk_AddCC.UseVisualStyleBackColor = True
        '
        'Txt_EndingRange
        '
        Me.Txt_EndingRange.Location = New System.Drawing.Point(303, 21)
        Me.Txt_EndingRange.Name = "Txt_EndingRange"
        Me.Txt_EndingRange.Size = New System.Drawing.Size(83, 20)
        Me.Txt_EndingRange.TabIndex = 29
        '
        'Txt_StartingRange
        '
        Me.Txt_StartingRange.Location = New System.Drawing.Point(140, 21)
        Me.Txt_StartingRange.Name = "Txt_StartingRange"
        Me.Txt_StartingRange.Size = New System.Drawing.Size(83, 20)
        Me.Txt_StartingRange.TabIndex = 28
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(243, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 13)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "Ending :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(73, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 13)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "Starting :"
        '
        'Cbo_SelectWorksheet
        '
        Me.Cbo_SelectWorksheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SelectWorksheet.FormattingEnabled = True
        Me.Cbo_SelectWorksheet.Location = New System.Drawing.Point(148, 52)
        Me.Cbo_SelectWorksheet.Name = "Cbo_SelectWorksheet"
        Me.Cbo_SelectWorksheet.Size = New System.Drawing.Size(225, 21)
        Me.Cbo_SelectWorksheet.TabIndex = 43
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(32, 52)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(98, 13)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "Select Worksheet :"
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(87, 433)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(73, 23)
        Me.Btn_QuickTip.TabIndex = 41
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnHelp.Location = New System.Drawing.Point(8, 434)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(73, 22)
        Me.btnHelp.TabIndex = 40
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'Btn_Send
        '
        Me.Btn_Send.Location = New System.Drawing.Point(260, 433)
        Me.Btn_Send.Name = "Btn_Send"
        Me.Btn_Send.Size = New System.Drawing.Size(100, 23)
        Me.Btn_Send.TabIndex = 39
        Me.Btn_Send.Text = "Email Template"
        Me.Btn_Send.UseVisualStyleBackColor = True
        '
        'Grp_ServerDetails
        '
        Me.Grp_ServerDetails.Controls.Add(Me.Chk_SSLCertification)
        Me.Grp_ServerDetails.Controls.Add(Me.Txt_PortNo)
        Me.Grp_ServerDetails.Controls.Add(Me.Txt_ServerName)
        Me.Grp_ServerDetails.Controls.Add(Me.Label3)
        Me.Grp_ServerDetails.Controls.Add(Me.Label2)
        Me.Grp_ServerDetails.Location = New System.Drawing.Point(8, 112)
        Me.Grp_ServerDetails.Name = "Grp_ServerDetails"
        Me.Grp_ServerDetails.Size = New System.Drawing.Size(432, 105)
        Me.Grp_ServerDetails.TabIndex = 36
        Me.Grp_ServerDetails.TabStop = False
        Me.Grp_ServerDetails.Text = "Server Details :"
        '
        'Chk_SSLCertification
        '
        Me.Chk_SSLCertification.AutoSize = True
        Me.Chk_SSLCertification.Location = New System.Drawing.Point(140, 81)
        Me.Chk_SSLCertification.Name = "Chk_SSLCertification"
        Me.Chk_SSLCertification.Size = New System.Drawing.Size(104, 17)
        Me.Chk_SSLCertification.TabIndex = 5
        Me.Chk_SSLCertification.Text = "SSL Certification"
        Me.Chk_SSLCertification.UseVisualStyleBackColor = True
        '
        'Txt_PortNo
        '
        Me.Txt_PortNo.Location = New System.Drawing.Point(140, 53)
        Me.Txt_PortNo.Name = "Txt_PortNo"
        Me.Txt_PortNo.Size = New System.Drawing.Size(225, 20)
        Me.Txt_PortNo.TabIndex = 4
        '
        'Txt_ServerName
        '
        Me.Txt_ServerName.Location = New System.Drawing.Point(140, 21)
        Me.Txt_ServerName.Name = "Txt_ServerName"
        Me.Txt_ServerName.Size = New System.Drawing.Size(225, 20)
        Me.Txt_ServerName.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(73, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Port No :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(47, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Server Name :"
        '
        'Cbo_SelectTypeofMails
        '
        Me.Cbo_SelectTypeofMails.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SelectTypeofMails.FormattingEnabled = True
        Me.Cbo_SelectTypeofMails.Items.AddRange(New Object() {"--Select Type of Mail--", "Gmail", "Yahoo", "Hotmail", "Rediffmail", "AOL", "Netscape", "Other"})
        Me.Cbo_SelectTypeofMails.Location = New System.Drawing.Point(148, 85)
        Me.Cbo_SelectTypeofMails.Name = "Cbo_SelectTypeofMails"
        Me.Cbo_SelectTypeofMails.Size = New System.Drawing.Size(225, 21)
        Me.Cbo_SelectTypeofMails.TabIndex = 35
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 85)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 13)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Select the type of mail :"
        '
        'Grp_SelectColumnName
        '
        Me.Grp_SelectColumnName.Controls.Add(Me.Cbo_SelectColumns)
        Me.Grp_SelectColumnName.Controls.Add(Me.Label9)
        Me.Grp_SelectColumnName.Location = New System.Drawing.Point(8, 353)
        Me.Grp_SelectColumnName.Name = "Grp_SelectColumnName"
        Me.Grp_SelectColumnName.Size = New System.Drawing.Size(432, 50)
        Me.Grp_SelectColumnName.TabIndex = 47
        Me.Grp_SelectColumnName.TabStop = False
        Me.Grp_SelectColumnName.Text = "Selected Column :"
        '
        'Grp_SelectedRange
        '
        Me.Grp_SelectedRange.Controls.Add(Me.Txt_EndingRange)
        Me.Grp_SelectedRange.Controls.Add(Me.Txt_StartingRange)
        Me.Grp_SelectedRange.Controls.Add(Me.Label7)
        Me.Grp_SelectedRange.Controls.Add(Me.Label8)
        Me.Grp_SelectedRange.Location = New System.Drawing.Point(8, 353)
        Me.Grp_SelectedRange.Name = "Grp_SelectedRange"
        Me.Grp_SelectedRange.Size = New System.Drawing.Size(432, 50)
        Me.Grp_SelectedRange.TabIndex = 44
        Me.Grp_SelectedRange.TabStop = False
        Me.Grp_SelectedRange.Text = "Selected Range :"
        '
        'Grp_MailDetails
        '
        Me.Grp_MailDetails.Controls.Add(Me.Lbl_MailType)
        Me.Grp_MailDetails.Controls.Add(Me.Chk_ShowPassword)
        Me.Grp_MailDetails.Controls.Add(Me.Txt_Password)
        Me.Grp_MailDetails.Controls.Add(Me.Label5)
        Me.Grp_MailDetails.Controls.Add(Me.Txt_EmailId)
        Me.Grp_MailDetails.Controls.Add(Me.Label4)
        Me.Grp_MailDetails.Location = New System.Drawing.Point(8, 222)
        Me.Grp_MailDetails.Name = "Grp_MailDetails"
        Me.Grp_MailDetails.Size = New System.Drawing.Size(432, 86)
        Me.Grp_MailDetails.TabIndex = 37
        Me.Grp_MailDetails.TabStop = False
        Me.Grp_MailDetails.Text = "Mail Id Details :"
        '
        'Lbl_MailType
        '
        Me.Lbl_MailType.AutoSize = True
        Me.Lbl_MailType.Enabled = False
        Me.Lbl_MailType.Location = New System.Drawing.Point(321, 24)
        Me.Lbl_MailType.Name = "Lbl_MailType"
        Me.Lbl_MailType.Size = New System.Drawing.Size(65, 13)
        Me.Lbl_MailType.TabIndex = 8
        Me.Lbl_MailType.Text = "@gmail.com"
        '
        'Chk_ShowPassword
        '
        Me.Chk_ShowPassword.AutoSize = True
        Me.Chk_ShowPassword.Location = New System.Drawing.Point(324, 55)
        Me.Chk_ShowPassword.Name = "Chk_ShowPassword"
        Me.Chk_ShowPassword.Size = New System.Drawing.Size(102, 17)
        Me.Chk_ShowPassword.TabIndex = 7
        Me.Chk_ShowPassword.Text = "Show Password"
        Me.Chk_ShowPassword.UseVisualStyleBackColor = True
        '
        'Txt_Password
        '
        Me.Txt_Password.Location = New System.Drawing.Point(140, 53)
        Me.Txt_Password.Name = "Txt_Password"
        Me.Txt_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Txt_Password.Size = New System.Drawing.Size(175, 20)
        Me.Txt_Password.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(63, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Password :"
        '
        'Txt_EmailId
        '
        Me.Txt_EmailId.Location = New System.Drawing.Point(140, 21)
        Me.Txt_EmailId.Name = "Txt_EmailId"
        Me.Txt_EmailId.Size = New System.Drawing.Size(175, 20)
        Me.Txt_EmailId.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(69, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Email ID :"
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(365, 433)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 38
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Grp_Template
        '
        Me.Grp_Template.Controls.Add(Me.Rb_CopyContent)
        Me.Grp_Template.Controls.Add(Me.Rb_Input)
        Me.Grp_Template.Location = New System.Drawing.Point(8, 7)
        Me.Grp_Template.Name = "Grp_Template"
        Me.Grp_Template.Size = New System.Drawing.Size(432, 35)
        Me.Grp_Template.TabIndex = 49
        Me.Grp_Template.TabStop = False
        Me.Grp_Template.Text = "Template :"
        '
        'Rb_CopyContent
        '
        Me.Rb_CopyContent.AutoSize = True
        Me.Rb_CopyContent.Location = New System.Drawing.Point(258, 11)
        Me.Rb_CopyContent.Name = "Rb_CopyContent"
        Me.Rb_CopyContent.Size = New System.Drawing.Size(89, 17)
        Me.Rb_CopyContent.TabIndex = 1
        Me.Rb_CopyContent.TabStop = True
        Me.Rb_CopyContent.Text = "Copy Content"
        Me.Rb_CopyContent.UseVisualStyleBackColor = True
        '
        'Rb_Input
        '
        Me.Rb_Input.AutoSize = True
        Me.Rb_Input.Location = New System.Drawing.Point(140, 11)
        Me.Rb_Input.Name = "Rb_Input"
        Me.Rb_Input.Size = New System.Drawing.Size(49, 17)
        Me.Rb_Input.TabIndex = 0
        Me.Rb_Input.TabStop = True
        Me.Rb_Input.Text = "Input"
        Me.Rb_Input.UseVisualStyleBackColor = True
        '
        'Frm_SendEmails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(449, 461)
        Me.Controls.Add(Me.Grp_Template)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Chk_AddCC)
        Me.Controls.Add(Me.Cbo_SelectWorksheet)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.Btn_Send)
        Me.Controls.Add(Me.Grp_ServerDetails)
        Me.Controls.Add(Me.Cbo_SelectTypeofMails)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Grp_SelectColumnName)
        Me.Controls.Add(Me.Grp_SelectedRange)
        Me.Controls.Add(Me.Grp_MailDetails)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_SendEmails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Send Email"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Grp_ServerDetails.ResumeLayout(False)
        Me.Grp_ServerDetails.PerformLayout()
        Me.Grp_SelectColumnName.ResumeLayout(False)
        Me.Grp_SelectColumnName.PerformLayout()
        Me.Grp_SelectedRange.ResumeLayout(False)
        Me.Grp_SelectedRange.PerformLayout()
        Me.Grp_MailDetails.ResumeLayout(False)
        Me.Grp_MailDetails.PerformLayout()
        Me.Grp_Template.ResumeLayout(False)
        Me.Grp_Template.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Rb_Range As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Colunm As System.Windows.Forms.RadioButton
    Friend WithEvents Cbo_SelectColumns As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Chk_AddCC As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_EndingRange As System.Windows.Forms.TextBox
    Friend WithEvents Txt_StartingRange As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Cbo_SelectWorksheet As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents Btn_Send As System.Windows.Forms.Button
    Friend WithEvents Grp_ServerDetails As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SSLCertification As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_PortNo As System.Windows.Forms.TextBox
    Friend WithEvents Txt_ServerName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Cbo_SelectTypeofMails As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Grp_SelectColumnName As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_SelectedRange As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_MailDetails As System.Windows.Forms.GroupBox
    Friend WithEvents Lbl_MailType As System.Windows.Forms.Label
    Friend WithEvents Chk_ShowPassword As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_Password As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Txt_EmailId As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Grp_Template As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_CopyContent As RadioButton
    Friend WithEvents Rb_Input As RadioButton
End Class
