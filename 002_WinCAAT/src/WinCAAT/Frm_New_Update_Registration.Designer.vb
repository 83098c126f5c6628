Namespace WinCAAT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_New_Update_Registration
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
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.TabPage_Register = New System.Windows.Forms.TabPage()
        Me.lbl_Note = New System.Windows.Forms.Label()
        Me.txt_Reenter_Reg_Password = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Txt_ClientName = New System.Windows.Forms.TextBox()
        Me.Lbl_NameOfClient = New System.Windows.Forms.Label()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Register = New System.Windows.Forms.Button()
        Me.Chk_Show_Hide_password = New System.Windows.Forms.CheckBox()
        Me.Txt_16DigitSerialNumber = New System.Windows.Forms.TextBox()
        Me.Lbl_SerialNumber = New System.Windows.Forms.Label()
        Me.Txt_Password = New System.Windows.Forms.TextBox()
        Me.Txt_EmailID = New System.Windows.Forms.TextBox()
        Me.Lbl_Password = New System.Windows.Forms.Label()
        Me.lbl_EmailId = New System.Windows.Forms.Label()
        Me.TabPage_Update = New System.Windows.Forms.TabPage()
        Me.Btn_Forgot_Password = New System.Windows.Forms.LinkLabel()
        Me.Txt_New_EmailID_To_Update = New System.Windows.Forms.TextBox()
        Me.Btn_Verify_Update = New System.Windows.Forms.Button()
        Me.Chk_Change_Emailid = New System.Windows.Forms.CheckBox()
        Me.Txt_reenter_New_Password_Update = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Chk_Show_Hide_password1 = New System.Windows.Forms.CheckBox()
        Me.Btn_Update_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Update = New System.Windows.Forms.Button()
        Me.Txt_New_Password = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Txt_Old_Password = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Chk_Change_password = New System.Windows.Forms.CheckBox()
        Me.txt_EmailID_Update = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Txt_16Digit_serialKey_Update = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage_Register.SuspendLayout()
        Me.TabPage_Update.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage_Register)
        Me.TabControl1.Controls.Add(Me.TabPage_Update)
        Me.TabControl1.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        '
        'TabControl1.DisplayStyleProvider
        '
        Me.TabControl1.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabControl1.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.TabControl1.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.TabControl1.DisplayStyleProvider.FocusTrack = False
        Me.TabControl1.DisplayStyleProvider.HotTrack = True
        Me.TabControl1.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TabControl1.DisplayStyleProvider.Opacity = 1.0!
        Me.TabControl1.DisplayStyleProvider.Overlap = 16
        Me.TabControl1.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.TabControl1.DisplayStyleProvider.Radius = 25
        Me.TabControl1.DisplayStyleProvider.ShowTabCloser = False
        Me.TabControl1.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.TabControl1.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(546, 325)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage_Register
        '
        Me.TabPage_Register.Controls.Add(Me.lbl_Note)
        Me.TabPage_Register.Controls.Add(Me.txt_Reenter_Reg_Password)
        Me.TabPage_Register.Controls.Add(Me.Label5)
        Me.TabPage_Register.Controls.Add(Me.Txt_ClientName)
        Me.TabPage_Register.Controls.Add(Me.Lbl_NameOfClient)
        Me.TabPage_Register.Controls.Add(Me.Btn_Cancel)
        Me.TabPage_Register.Controls.Add(Me.Btn_Register)
        Me.TabPage_Register.Controls.Add(Me.Chk_Show_Hide_password)
        Me.TabPage_Register.Controls.Add(Me.Txt_16DigitSerialNumber)
        Me.TabPage_Register.Controls.Add(Me.Lbl_SerialNumber)
        Me.TabPage_Register.Controls.Add(Me.Txt_Password)
        Me.TabPage_Register.Controls.Add(Me.Txt_EmailID)
        Me.TabPage_Register.Controls.Add(Me.Lbl_Password)
        Me.TabPage_Register.Controls.Add(Me.lbl_EmailId)
        Me.TabPage_Register.Location = New System.Drawing.Point(4, 27)
        Me.TabPage_Register.Name = "TabPage_Register"
        Me.TabPage_Register.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Register.Size = New System.Drawing.Size(538, 294)
        Me.TabPage_Register.TabIndex = 2
        Me.TabPage_Register.Text = "Register"
        Me.TabPage_Register.UseVisualStyleBackColor = True
        '
        'lbl_Note
        '
        Me.lbl_Note.AutoSize = True
        Me.lbl_Note.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Note.ForeColor = System.Drawing.Color.Blue
        Me.lbl_Note.Location = New System.Drawing.Point(89, 218)
        Me.lbl_Note.Name = "lbl_Note"
        Me.lbl_Note.Size = New System.Drawing.Size(354, 30)
        Me.lbl_Note.TabIndex = 49
        Me.lbl_Note.Text = "Note : To manage multiple licenses within the same account, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "you can use the same regist" & _
    "ered email ID in multiple computers"
        '
        'txt_Reenter_Reg_Password
        '
        Me.txt_Reenter_Reg_Password.Location = New System.Drawing.Point(158, 155)
        Me.txt_Reenter_Reg_Password.Name = "txt_Reenter_Reg_Password"
        Me.txt_Reenter_Reg_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_Reenter_Reg_Password.Size = New System.Drawing.Size(285, 20)
        Me.txt_Reenter_Reg_Password.TabIndex = 48
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(39, 162)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(103, 13)
        Me.Label5.TabIndex = 47
        Me.Label5.Text = "Re-enter Password :"
        '
        'Txt_ClientName
        '
        Me.Txt_ClientName.BackColor = System.Drawing.SystemColors.Window
        Me.Txt_ClientName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_ClientName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_ClientName.Location = New System.Drawing.Point(158, 16)
        Me.Txt_ClientName.MaxLength = 20
        Me.Txt_ClientName.Name = "Txt_ClientName"
        Me.Txt_ClientName.ReadOnly = True
        Me.Txt_ClientName.Size = New System.Drawing.Size(285, 24)
        Me.Txt_ClientName.TabIndex = 46
        '
        'Lbl_NameOfClient
        '
        Me.Lbl_NameOfClient.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Lbl_NameOfClient.AutoSize = True
        Me.Lbl_NameOfClient.Location = New System.Drawing.Point(42, 21)
        Me.Lbl_NameOfClient.Name = "Lbl_NameOfClient"
        Me.Lbl_NameOfClient.Size = New System.Drawing.Size(100, 13)
        Me.Lbl_NameOfClient.TabIndex = 45
        Me.Lbl_NameOfClient.Text = "Name of the Client :"
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(360, 263)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 44
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Register
        '
        Me.Btn_Register.Location = New System.Drawing.Point(261, 263)
        Me.Btn_Register.Name = "Btn_Register"
        Me.Btn_Register.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Register.TabIndex = 43
        Me.Btn_Register.Text = "Register"
        Me.Btn_Register.UseVisualStyleBackColor = True
        '
        'Chk_Show_Hide_password
        '
        Me.Chk_Show_Hide_password.AutoSize = True
        Me.Chk_Show_Hide_password.Location = New System.Drawing.Point(155, 192)
        Me.Chk_Show_Hide_password.Name = "Chk_Show_Hide_password"
        Me.Chk_Show_Hide_password.Size = New System.Drawing.Size(102, 17)
        Me.Chk_Show_Hide_password.TabIndex = 42
        Me.Chk_Show_Hide_password.Text = "Show Password"
        Me.Chk_Show_Hide_password.UseVisualStyleBackColor = True
        '
        'Txt_16DigitSerialNumber
        '
        Me.Txt_16DigitSerialNumber.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Txt_16DigitSerialNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_16DigitSerialNumber.Enabled = False
        Me.Txt_16DigitSerialNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_16DigitSerialNumber.Location = New System.Drawing.Point(158, 51)
        Me.Txt_16DigitSerialNumber.MaxLength = 19
        Me.Txt_16DigitSerialNumber.Name = "Txt_16DigitSerialNumber"
        Me.Txt_16DigitSerialNumber.Size = New System.Drawing.Size(284, 24)
        Me.Txt_16DigitSerialNumber.TabIndex = 41
        '
        'Lbl_SerialNumber
        '
        Me.Lbl_SerialNumber.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Lbl_SerialNumber.AutoSize = True
        Me.Lbl_SerialNumber.Location = New System.Drawing.Point(63, 58)
        Me.Lbl_SerialNumber.Name = "Lbl_SerialNumber"
        Me.Lbl_SerialNumber.Size = New System.Drawing.Size(79, 13)
        Me.Lbl_SerialNumber.TabIndex = 40
        Me.Lbl_SerialNumber.Text = "Serial Number :"
        '
        'Txt_Password
        '
        Me.Txt_Password.Location = New System.Drawing.Point(158, 120)
        Me.Txt_Password.Name = "Txt_Password"
        Me.Txt_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Txt_Password.Size = New System.Drawing.Size(285, 20)
        Me.Txt_Password.TabIndex = 39
        '
        'Txt_EmailID
        '
        Me.Txt_EmailID.Location = New System.Drawing.Point(158, 86)
        Me.Txt_EmailID.Name = "Txt_EmailID"
        Me.Txt_EmailID.Size = New System.Drawing.Size(285, 20)
        Me.Txt_EmailID.TabIndex = 38
        '
        'Lbl_Password
        '
        Me.Lbl_Password.AutoSize = True
        Me.Lbl_Password.Location = New System.Drawing.Point(55, 123)
        Me.Lbl_Password.Name = "Lbl_Password"
        Me.Lbl_Password.Size = New System.Drawing.Size(87, 13)
        Me.Lbl_Password.TabIndex = 1
        Me.Lbl_Password.Text = "Enter Password :"
        '
        'lbl_EmailId
        '
        Me.lbl_EmailId.AutoSize = True
        Me.lbl_EmailId.Location = New System.Drawing.Point(10, 89)
        Me.lbl_EmailId.Name = "lbl_EmailId"
        Me.lbl_EmailId.Size = New System.Drawing.Size(132, 13)
        Me.lbl_EmailId.TabIndex = 0
        Me.lbl_EmailId.Text = "Enter Email Id to Register :"
        '
        'TabPage_Update
        '
        Me.TabPage_Update.Controls.Add(Me.Btn_Forgot_Password)
        Me.TabPage_Update.Controls.Add(Me.Txt_New_EmailID_To_Update)
        Me.TabPage_Update.Controls.Add(Me.Btn_Verify_Update)
        Me.TabPage_Update.Controls.Add(Me.Chk_Change_Emailid)
        Me.TabPage_Update.Controls.Add(Me.Txt_reenter_New_Password_Update)
        Me.TabPage_Update.Controls.Add(Me.Label6)
        Me.TabPage_Update.Controls.Add(Me.Chk_Show_Hide_password1)
        Me.TabPage_Update.Controls.Add(Me.Btn_Update_Cancel)
        Me.TabPage_Update.Controls.Add(Me.Btn_Update)
        Me.TabPage_Update.Controls.Add(Me.Txt_New_Password)
        Me.TabPage_Update.Controls.Add(Me.Label4)
        Me.TabPage_Update.Controls.Add(Me.Txt_Old_Password)
        Me.TabPage_Update.Controls.Add(Me.Label3)
        Me.TabPage_Update.Controls.Add(Me.Chk_Change_password)
        Me.TabPage_Update.Controls.Add(Me.txt_EmailID_Update)
        Me.TabPage_Update.Controls.Add(Me.Label2)
        Me.TabPage_Update.Controls.Add(Me.Txt_16Digit_serialKey_Update)
        Me.TabPage_Update.Controls.Add(Me.Label1)
        Me.TabPage_Update.Location = New System.Drawing.Point(4, 27)
        Me.TabPage_Update.Name = "TabPage_Update"
        Me.TabPage_Update.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Update.Size = New System.Drawing.Size(538, 294)
        Me.TabPage_Update.TabIndex = 0
        Me.TabPage_Update.Text = "Update"
        Me.TabPage_Update.UseVisualStyleBackColor = True
        '
        'Btn_Forgot_Password
        '
        Me.Btn_Forgot_Password.AutoSize = True
        Me.Btn_Forgot_Password.Location = New System.Drawing.Point(130, 107)
        Me.Btn_Forgot_Password.Name = "Btn_Forgot_Password"
        Me.Btn_Forgot_Password.Size = New System.Drawing.Size(95, 13)
        Me.Btn_Forgot_Password.TabIndex = 59
        Me.Btn_Forgot_Password.TabStop = True
        Me.Btn_Forgot_Password.Text = "Forgot Password ?"
        '
        'Txt_New_EmailID_To_Update
        '
        Me.Txt_New_EmailID_To_Update.Location = New System.Drawing.Point(119, 265)
        Me.Txt_New_EmailID_To_Update.Name = "Txt_New_EmailID_To_Update"
        Me.Txt_New_EmailID_To_Update.Size = New System.Drawing.Size(86, 20)
        Me.Txt_New_EmailID_To_Update.TabIndex = 58
        Me.Txt_New_EmailID_To_Update.Visible = False
        '
        'Btn_Verify_Update
        '
        Me.Btn_Verify_Update.Location = New System.Drawing.Point(441, 79)
        Me.Btn_Verify_Update.Name = "Btn_Verify_Update"
        Me.Btn_Verify_Update.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Verify_Update.TabIndex = 57
        Me.Btn_Verify_Update.Text = "Verify"
        Me.Btn_Verify_Update.UseVisualStyleBackColor = True
        '
        'Chk_Change_Emailid
        '
        Me.Chk_Change_Emailid.AutoSize = True
        Me.Chk_Change_Emailid.Location = New System.Drawing.Point(10, 269)
        Me.Chk_Change_Emailid.Name = "Chk_Change_Emailid"
        Me.Chk_Change_Emailid.Size = New System.Drawing.Size(103, 17)
        Me.Chk_Change_Emailid.TabIndex = 56
        Me.Chk_Change_Emailid.Text = "Update Email ID"
        Me.Chk_Change_Emailid.UseVisualStyleBackColor = True
        Me.Chk_Change_Emailid.Visible = False
        '
        'Txt_reenter_New_Password_Update
        '
        Me.Txt_reenter_New_Password_Update.Enabled = False
        Me.Txt_reenter_New_Password_Update.Location = New System.Drawing.Point(147, 193)
        Me.Txt_reenter_New_Password_Update.Name = "Txt_reenter_New_Password_Update"
        Me.Txt_reenter_New_Password_Update.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Txt_reenter_New_Password_Update.Size = New System.Drawing.Size(285, 20)
        Me.Txt_reenter_New_Password_Update.TabIndex = 55
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 196)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(128, 13)
        Me.Label6.TabIndex = 54
        Me.Label6.Text = "Re-enter New Password :"
        '
        'Chk_Show_Hide_password1
        '
        Me.Chk_Show_Hide_password1.AutoSize = True
        Me.Chk_Show_Hide_password1.Location = New System.Drawing.Point(147, 219)
        Me.Chk_Show_Hide_password1.Name = "Chk_Show_Hide_password1"
        Me.Chk_Show_Hide_password1.Size = New System.Drawing.Size(102, 17)
        Me.Chk_Show_Hide_password1.TabIndex = 53
        Me.Chk_Show_Hide_password1.Text = "Show Password"
        Me.Chk_Show_Hide_password1.UseVisualStyleBackColor = True
        '
        'Btn_Update_Cancel
        '
        Me.Btn_Update_Cancel.Location = New System.Drawing.Point(357, 257)
        Me.Btn_Update_Cancel.Name = "Btn_Update_Cancel"
        Me.Btn_Update_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Update_Cancel.TabIndex = 52
        Me.Btn_Update_Cancel.Text = "Cancel"
        Me.Btn_Update_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Update
        '
        Me.Btn_Update.Location = New System.Drawing.Point(257, 258)
        Me.Btn_Update.Name = "Btn_Update"
        Me.Btn_Update.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Update.TabIndex = 51
        Me.Btn_Update.Text = "Update"
        Me.Btn_Update.UseVisualStyleBackColor = True
        '
        'Txt_New_Password
        '
        Me.Txt_New_Password.Enabled = False
        Me.Txt_New_Password.Location = New System.Drawing.Point(147, 162)
        Me.Txt_New_Password.Name = "Txt_New_Password"
        Me.Txt_New_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Txt_New_Password.Size = New System.Drawing.Size(285, 20)
        Me.Txt_New_Password.TabIndex = 50
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 169)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 13)
        Me.Label4.TabIndex = 49
        Me.Label4.Text = "Enter New Password :"
        '
        'Txt_Old_Password
        '
        Me.Txt_Old_Password.Location = New System.Drawing.Point(133, 80)
        Me.Txt_Old_Password.Name = "Txt_Old_Password"
        Me.Txt_Old_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Txt_Old_Password.Size = New System.Drawing.Size(299, 20)
        Me.Txt_Old_Password.TabIndex = 48
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(33, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 13)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = "Enter Password :"
        '
        'Chk_Change_password
        '
        Me.Chk_Change_password.AutoSize = True
        Me.Chk_Change_password.Location = New System.Drawing.Point(17, 139)
        Me.Chk_Change_password.Name = "Chk_Change_password"
        Me.Chk_Change_password.Size = New System.Drawing.Size(112, 17)
        Me.Chk_Change_password.TabIndex = 46
        Me.Chk_Change_password.Text = "Change Password"
        Me.Chk_Change_password.UseVisualStyleBackColor = True
        '
        'txt_EmailID_Update
        '
        Me.txt_EmailID_Update.Enabled = False
        Me.txt_EmailID_Update.Location = New System.Drawing.Point(133, 50)
        Me.txt_EmailID_Update.Name = "txt_EmailID_Update"
        Me.txt_EmailID_Update.Size = New System.Drawing.Size(299, 20)
        Me.txt_EmailID_Update.TabIndex = 45
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 13)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "Registered Email Id :"
        '
        'Txt_16Digit_serialKey_Update
        '
        Me.Txt_16Digit_serialKey_Update.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Txt_16Digit_serialKey_Update.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_16Digit_serialKey_Update.Enabled = False
        Me.Txt_16Digit_serialKey_Update.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_16Digit_serialKey_Update.Location = New System.Drawing.Point(133, 17)
        Me.Txt_16Digit_serialKey_Update.MaxLength = 19
        Me.Txt_16Digit_serialKey_Update.Name = "Txt_16Digit_serialKey_Update"
        Me.Txt_16Digit_serialKey_Update.Size = New System.Drawing.Size(299, 24)
        Me.Txt_16Digit_serialKey_Update.TabIndex = 43
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(41, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "Serial Number :"
        '
        'Frm_New_Update_Registration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(546, 325)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_New_Update_Registration"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Register/Update"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage_Register.ResumeLayout(False)
        Me.TabPage_Register.PerformLayout()
        Me.TabPage_Update.ResumeLayout(False)
        Me.TabPage_Update.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.CustomTabControl
    Friend WithEvents TabPage_Register As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_Update As System.Windows.Forms.TabPage
    Friend WithEvents Lbl_Password As System.Windows.Forms.Label
    Friend WithEvents lbl_EmailId As System.Windows.Forms.Label
    Friend WithEvents Txt_EmailID As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Password As System.Windows.Forms.TextBox
    Friend WithEvents Txt_16DigitSerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_SerialNumber As System.Windows.Forms.Label
    Friend WithEvents Chk_Show_Hide_password As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Register As System.Windows.Forms.Button
    Friend WithEvents Lbl_NameOfClient As System.Windows.Forms.Label
    Friend WithEvents Txt_ClientName As System.Windows.Forms.TextBox
    Friend WithEvents Txt_16Digit_serialKey_Update As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_EmailID_Update As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Chk_Change_password As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_Old_Password As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Txt_New_Password As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Btn_Update_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Update As System.Windows.Forms.Button
    Friend WithEvents Chk_Show_Hide_password1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt_Reenter_Reg_Password As System.Windows.Forms.TextBox
    Friend WithEvents Txt_reenter_New_Password_Update As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Chk_Change_Emailid As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_Verify_Update As System.Windows.Forms.Button
    Friend WithEvents Txt_New_EmailID_To_Update As System.Windows.Forms.TextBox
    Friend WithEvents Btn_Forgot_Password As System.Windows.Forms.LinkLabel
    Friend WithEvents lbl_Note As System.Windows.Forms.Label
End Class
End Namespace
