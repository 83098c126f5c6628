<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_DalleVex_New_License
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
        Me.Txt_ClientName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Cbo_Multiple_License_list = New System.Windows.Forms.ComboBox()
        Me.Txt_16DigitSerialNumber = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt_Reenter_Reg_Password = New System.Windows.Forms.TextBox()
        Me.Lbl_Reenter_Pwd = New System.Windows.Forms.Label()
        Me.Btn_Forgot_Password = New System.Windows.Forms.LinkLabel()
        Me.Chk_Show_Hide_password = New System.Windows.Forms.CheckBox()
        Me.Rb_Existing_Registration = New System.Windows.Forms.RadioButton()
        Me.Rb_New_Registration = New System.Windows.Forms.RadioButton()
        Me.Btn_Activate = New System.Windows.Forms.Button()
        Me.Txt_Password = New System.Windows.Forms.TextBox()
        Me.Txt_EmailID = New System.Windows.Forms.TextBox()
        Me.Lbl_Password = New System.Windows.Forms.Label()
        Me.lbl_Email_ID = New System.Windows.Forms.Label()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Txt_ClientName
        '
        Me.Txt_ClientName.Location = New System.Drawing.Point(207, 24)
        Me.Txt_ClientName.Name = "Txt_ClientName"
        Me.Txt_ClientName.Size = New System.Drawing.Size(311, 22)
        Me.Txt_ClientName.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(31, 27)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 18)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Client Name"
        '
        'Cbo_Multiple_License_list
        '
        Me.Cbo_Multiple_License_list.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Multiple_License_list.FormattingEnabled = True
        Me.Cbo_Multiple_License_list.Location = New System.Drawing.Point(524, 66)
        Me.Cbo_Multiple_License_list.Name = "Cbo_Multiple_License_list"
        Me.Cbo_Multiple_License_list.Size = New System.Drawing.Size(40, 24)
        Me.Cbo_Multiple_License_list.TabIndex = 33
        Me.Cbo_Multiple_License_list.Visible = False
        '
        'Txt_16DigitSerialNumber
        '
        Me.Txt_16DigitSerialNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_16DigitSerialNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_16DigitSerialNumber.Location = New System.Drawing.Point(206, 64)
        Me.Txt_16DigitSerialNumber.MaxLength = 19
        Me.Txt_16DigitSerialNumber.Name = "Txt_16DigitSerialNumber"
        Me.Txt_16DigitSerialNumber.Size = New System.Drawing.Size(312, 24)
        Me.Txt_16DigitSerialNumber.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(31, 63)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(102, 18)
        Me.Label6.TabIndex = 31
        Me.Label6.Text = "Serial Number"
        '
        'txt_Reenter_Reg_Password
        '
        Me.txt_Reenter_Reg_Password.Location = New System.Drawing.Point(236, 218)
        Me.txt_Reenter_Reg_Password.Name = "txt_Reenter_Reg_Password"
        Me.txt_Reenter_Reg_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_Reenter_Reg_Password.Size = New System.Drawing.Size(282, 22)
        Me.txt_Reenter_Reg_Password.TabIndex = 7
        '
        'Lbl_Reenter_Pwd
        '
        Me.Lbl_Reenter_Pwd.AutoSize = True
        Me.Lbl_Reenter_Pwd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Reenter_Pwd.Location = New System.Drawing.Point(32, 225)
        Me.Lbl_Reenter_Pwd.Name = "Lbl_Reenter_Pwd"
        Me.Lbl_Reenter_Pwd.Size = New System.Drawing.Size(144, 18)
        Me.Lbl_Reenter_Pwd.TabIndex = 61
        Me.Lbl_Reenter_Pwd.Text = "Re-enter Password :"
        '
        'Btn_Forgot_Password
        '
        Me.Btn_Forgot_Password.AutoSize = True
        Me.Btn_Forgot_Password.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Forgot_Password.Location = New System.Drawing.Point(224, 255)
        Me.Btn_Forgot_Password.Name = "Btn_Forgot_Password"
        Me.Btn_Forgot_Password.Size = New System.Drawing.Size(135, 18)
        Me.Btn_Forgot_Password.TabIndex = 60
        Me.Btn_Forgot_Password.TabStop = True
        Me.Btn_Forgot_Password.Text = "Forgot Password ?"
        Me.Btn_Forgot_Password.Visible = False
        '
        'Chk_Show_Hide_password
        '
        Me.Chk_Show_Hide_password.AutoSize = True
        Me.Chk_Show_Hide_password.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_Show_Hide_password.Location = New System.Drawing.Point(399, 255)
        Me.Chk_Show_Hide_password.Name = "Chk_Show_Hide_password"
        Me.Chk_Show_Hide_password.Size = New System.Drawing.Size(139, 22)
        Me.Chk_Show_Hide_password.TabIndex = 8
        Me.Chk_Show_Hide_password.Text = "Show Password"
        Me.Chk_Show_Hide_password.UseVisualStyleBackColor = True
        '
        'Rb_Existing_Registration
        '
        Me.Rb_Existing_Registration.AutoSize = True
        Me.Rb_Existing_Registration.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Rb_Existing_Registration.Location = New System.Drawing.Point(353, 110)
        Me.Rb_Existing_Registration.Name = "Rb_Existing_Registration"
        Me.Rb_Existing_Registration.Size = New System.Drawing.Size(121, 22)
        Me.Rb_Existing_Registration.TabIndex = 4
        Me.Rb_Existing_Registration.Text = "Existing Client"
        Me.Rb_Existing_Registration.UseVisualStyleBackColor = True
        '
        'Rb_New_Registration
        '
        Me.Rb_New_Registration.AutoSize = True
        Me.Rb_New_Registration.Checked = True
        Me.Rb_New_Registration.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Rb_New_Registration.Location = New System.Drawing.Point(222, 110)
        Me.Rb_New_Registration.Name = "Rb_New_Registration"
        Me.Rb_New_Registration.Size = New System.Drawing.Size(100, 22)
        Me.Rb_New_Registration.TabIndex = 3
        Me.Rb_New_Registration.TabStop = True
        Me.Rb_New_Registration.Text = "New Client"
        Me.Rb_New_Registration.UseVisualStyleBackColor = True
        '
        'Btn_Activate
        '
        Me.Btn_Activate.Location = New System.Drawing.Point(224, 294)
        Me.Btn_Activate.Name = "Btn_Activate"
        Me.Btn_Activate.Size = New System.Drawing.Size(169, 37)
        Me.Btn_Activate.TabIndex = 9
        Me.Btn_Activate.Text = "Validate && Activate"
        Me.Btn_Activate.UseVisualStyleBackColor = True
        '
        'Txt_Password
        '
        Me.Txt_Password.Location = New System.Drawing.Point(236, 181)
        Me.Txt_Password.Name = "Txt_Password"
        Me.Txt_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Txt_Password.Size = New System.Drawing.Size(282, 22)
        Me.Txt_Password.TabIndex = 6
        '
        'Txt_EmailID
        '
        Me.Txt_EmailID.Location = New System.Drawing.Point(236, 146)
        Me.Txt_EmailID.Name = "Txt_EmailID"
        Me.Txt_EmailID.Size = New System.Drawing.Size(282, 22)
        Me.Txt_EmailID.TabIndex = 5
        '
        'Lbl_Password
        '
        Me.Lbl_Password.AutoSize = True
        Me.Lbl_Password.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_Password.Location = New System.Drawing.Point(32, 184)
        Me.Lbl_Password.Name = "Lbl_Password"
        Me.Lbl_Password.Size = New System.Drawing.Size(122, 18)
        Me.Lbl_Password.TabIndex = 1
        Me.Lbl_Password.Text = "Enter Password :"
        '
        'lbl_Email_ID
        '
        Me.lbl_Email_ID.AutoSize = True
        Me.lbl_Email_ID.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Email_ID.Location = New System.Drawing.Point(32, 150)
        Me.lbl_Email_ID.Name = "lbl_Email_ID"
        Me.lbl_Email_ID.Size = New System.Drawing.Size(144, 18)
        Me.lbl_Email_ID.TabIndex = 0
        Me.lbl_Email_ID.Text = "Enter New Email ID :"
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(417, 294)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(102, 37)
        Me.Btn_Cancel.TabIndex = 10
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Frm_DalleVex_New_License
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(603, 346)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.txt_Reenter_Reg_Password)
        Me.Controls.Add(Me.Cbo_Multiple_License_list)
        Me.Controls.Add(Me.Lbl_Reenter_Pwd)
        Me.Controls.Add(Me.Txt_16DigitSerialNumber)
        Me.Controls.Add(Me.Btn_Forgot_Password)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Chk_Show_Hide_password)
        Me.Controls.Add(Me.Btn_Activate)
        Me.Controls.Add(Me.Txt_ClientName)
        Me.Controls.Add(Me.Txt_Password)
        Me.Controls.Add(Me.Rb_Existing_Registration)
        Me.Controls.Add(Me.Txt_EmailID)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Lbl_Password)
        Me.Controls.Add(Me.Rb_New_Registration)
        Me.Controls.Add(Me.lbl_Email_ID)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_DalleVex_New_License"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "New License"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Txt_ClientName As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Cbo_Multiple_License_list As ComboBox
    Friend WithEvents Txt_16DigitSerialNumber As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txt_Reenter_Reg_Password As TextBox
    Friend WithEvents Lbl_Reenter_Pwd As Label
    Friend WithEvents Btn_Forgot_Password As LinkLabel
    Friend WithEvents Chk_Show_Hide_password As CheckBox
    Friend WithEvents Btn_Activate As Button
    Friend WithEvents Txt_Password As TextBox
    Friend WithEvents Txt_EmailID As TextBox
    Friend WithEvents Lbl_Password As Label
    Friend WithEvents lbl_Email_ID As Label
    Friend WithEvents Rb_Existing_Registration As RadioButton
    Friend WithEvents Rb_New_Registration As RadioButton
    Friend WithEvents Btn_Cancel As Button
End Class
