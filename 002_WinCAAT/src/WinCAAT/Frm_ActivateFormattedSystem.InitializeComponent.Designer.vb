' Designer part of Frm_ActivateFormattedSystem (the form came with its WithEvents fields but no InitializeComponent): creates and places the controls its code uses.
Namespace WinCAAT
Partial Class Frm_ActivateFormattedSystem

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_ActivateSurrender = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.TabPage_Validate = New System.Windows.Forms.TabPage()
        Me.TabPage_Register = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Lbl_NameOfClient = New System.Windows.Forms.Label()
        Me.Txt_ClientName = New System.Windows.Forms.TextBox()
        Me.Lbl_SerialNumber = New System.Windows.Forms.Label()
        Me.Txt_16DigitSerialNumber = New System.Windows.Forms.TextBox()
        Me.Cbo_Multiple_License_list = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_Email_ID = New System.Windows.Forms.Label()
        Me.Txt_EmailID = New System.Windows.Forms.TextBox()
        Me.Lbl_Password = New System.Windows.Forms.Label()
        Me.Txt_Password = New System.Windows.Forms.TextBox()
        Me.Chk_Show_Hide_password = New System.Windows.Forms.CheckBox()
        Me.Btn_Forgot_Password = New System.Windows.Forms.LinkLabel()
        Me.Chk_Open_Excel = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'Panel1
        '
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Height = 40
        '
        'Btn_Help
        '
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Location = New System.Drawing.Point(8, 8)
        Me.Btn_Help.Size = New System.Drawing.Size(80, 25)
        Me.Btn_Help.Text = "Help"
        '
        'Btn_ActivateSurrender
        '
        Me.Btn_ActivateSurrender.Name = "Btn_ActivateSurrender"
        Me.Btn_ActivateSurrender.Location = New System.Drawing.Point(300, 8)
        Me.Btn_ActivateSurrender.Size = New System.Drawing.Size(110, 25)
        Me.Btn_ActivateSurrender.Text = "Validate"
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Location = New System.Drawing.Point(416, 8)
        Me.Btn_Cancel.Size = New System.Drawing.Size(90, 25)
        Me.Btn_Cancel.Text = "Cancel"
        '
        'TabPage_Validate
        '
        Me.TabPage_Validate.Name = "TabPage_Validate"
        Me.TabPage_Validate.Text = "Validate"
        Me.TabPage_Validate.UseVisualStyleBackColor = True
        '
        'TabPage_Register
        '
        Me.TabPage_Register.Name = "TabPage_Register"
        Me.TabPage_Register.Text = "Registration"
        Me.TabPage_Register.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Size = New System.Drawing.Size(490, 150)
        Me.GroupBox1.Text = "Re-activate license on this system"
        '
        'Lbl_NameOfClient
        '
        Me.Lbl_NameOfClient.Name = "Lbl_NameOfClient"
        Me.Lbl_NameOfClient.Location = New System.Drawing.Point(12, 30)
        Me.Lbl_NameOfClient.Size = New System.Drawing.Size(170, 20)
        Me.Lbl_NameOfClient.Text = "Name of client :"
        '
        'Txt_ClientName
        '
        Me.Txt_ClientName.Name = "Txt_ClientName"
        Me.Txt_ClientName.Location = New System.Drawing.Point(190, 27)
        Me.Txt_ClientName.Size = New System.Drawing.Size(285, 20)
        '
        'Lbl_SerialNumber
        '
        Me.Lbl_SerialNumber.Name = "Lbl_SerialNumber"
        Me.Lbl_SerialNumber.Location = New System.Drawing.Point(12, 62)
        Me.Lbl_SerialNumber.Size = New System.Drawing.Size(170, 20)
        Me.Lbl_SerialNumber.Text = "16 digit serial number :"
        '
        'Txt_16DigitSerialNumber
        '
        Me.Txt_16DigitSerialNumber.Name = "Txt_16DigitSerialNumber"
        Me.Txt_16DigitSerialNumber.Location = New System.Drawing.Point(190, 59)
        Me.Txt_16DigitSerialNumber.Size = New System.Drawing.Size(180, 20)
        Me.Txt_16DigitSerialNumber.MaxLength = 19
        '
        'Cbo_Multiple_License_list
        '
        Me.Cbo_Multiple_License_list.Name = "Cbo_Multiple_License_list"
        Me.Cbo_Multiple_License_list.Location = New System.Drawing.Point(375, 59)
        Me.Cbo_Multiple_License_list.Size = New System.Drawing.Size(100, 21)
        Me.Cbo_Multiple_License_list.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Multiple_License_list.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(8, 165)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(490, 60)
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.Visible = False
        '
        'Label4
        '
        Me.Label4.Name = "Label4"
        '
        'TextBox1
        '
        Me.TextBox1.Name = "TextBox1"
        '
        'Label5
        '
        Me.Label5.Name = "Label5"
        '
        'TextBox2
        '
        Me.TextBox2.Name = "TextBox2"
        '
        'Label6
        '
        Me.Label6.Name = "Label6"
        '
        'TextBox3
        '
        Me.TextBox3.Name = "TextBox3"
        '
        'TextBox4
        '
        Me.TextBox4.Name = "TextBox4"
        '
        'Panel2
        '
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Location = New System.Drawing.Point(8, 8)
        Me.Panel2.Size = New System.Drawing.Size(490, 200)
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(490, 60)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.RowCount = 2
        '
        'lbl_Email_ID
        '
        Me.lbl_Email_ID.Name = "lbl_Email_ID"
        Me.lbl_Email_ID.Text = "Enter Registered Email ID :"
        Me.lbl_Email_ID.AutoSize = True
        '
        'Txt_EmailID
        '
        Me.Txt_EmailID.Name = "Txt_EmailID"
        Me.Txt_EmailID.Width = 280
        '
        'Lbl_Password
        '
        Me.Lbl_Password.Name = "Lbl_Password"
        Me.Lbl_Password.Text = "Enter Registered Password :"
        Me.Lbl_Password.AutoSize = True
        '
        'Txt_Password
        '
        Me.Txt_Password.Name = "Txt_Password"
        Me.Txt_Password.Width = 280
        Me.Txt_Password.UseSystemPasswordChar = True
        '
        'Chk_Show_Hide_password
        '
        Me.Chk_Show_Hide_password.Name = "Chk_Show_Hide_password"
        Me.Chk_Show_Hide_password.Location = New System.Drawing.Point(190, 66)
        Me.Chk_Show_Hide_password.Size = New System.Drawing.Size(150, 22)
        Me.Chk_Show_Hide_password.Text = "Show password"
        '
        'Btn_Forgot_Password
        '
        Me.Btn_Forgot_Password.Name = "Btn_Forgot_Password"
        Me.Btn_Forgot_Password.Location = New System.Drawing.Point(350, 69)
        Me.Btn_Forgot_Password.Size = New System.Drawing.Size(130, 20)
        Me.Btn_Forgot_Password.Text = "Forgot password?"
        '
        'Chk_Open_Excel
        '
        Me.Chk_Open_Excel.Name = "Chk_Open_Excel"
        Me.Chk_Open_Excel.Location = New System.Drawing.Point(12, 100)
        Me.Chk_Open_Excel.Size = New System.Drawing.Size(400, 22)
        Me.Chk_Open_Excel.Text = "Open MS Excel after activation"
        Me.Chk_Open_Excel.Checked = True
        '
        'Containers
        '
        Me.TabControl1.TabPages.Add(Me.TabPage_Validate)
        Me.TabControl1.TabPages.Add(Me.TabPage_Register)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel1)
        Me.Panel1.Controls.Add(Me.Btn_Help)
        Me.Panel1.Controls.Add(Me.Btn_ActivateSurrender)
        Me.Panel1.Controls.Add(Me.Btn_Cancel)
        Me.TabPage_Validate.Controls.Add(Me.GroupBox1)
        Me.GroupBox1.Controls.Add(Me.Lbl_NameOfClient)
        Me.GroupBox1.Controls.Add(Me.Txt_ClientName)
        Me.GroupBox1.Controls.Add(Me.Lbl_SerialNumber)
        Me.GroupBox1.Controls.Add(Me.Txt_16DigitSerialNumber)
        Me.GroupBox1.Controls.Add(Me.Cbo_Multiple_License_list)
        Me.TabPage_Validate.Controls.Add(Me.TableLayoutPanel1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox3)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox4)
        Me.TabPage_Register.Controls.Add(Me.Panel2)
        Me.Panel2.Controls.Add(Me.TableLayoutPanel2)
        Me.TableLayoutPanel2.Controls.Add(Me.lbl_Email_ID)
        Me.TableLayoutPanel2.Controls.Add(Me.Txt_EmailID)
        Me.TableLayoutPanel2.Controls.Add(Me.Lbl_Password)
        Me.TableLayoutPanel2.Controls.Add(Me.Txt_Password)
        Me.Panel2.Controls.Add(Me.Chk_Show_Hide_password)
        Me.Panel2.Controls.Add(Me.Btn_Forgot_Password)
        Me.Panel2.Controls.Add(Me.Chk_Open_Excel)
        '
        'Frm_ActivateFormattedSystem
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(516, 300)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "Frm_ActivateFormattedSystem"
        Me.Text = "Re-activate License (Same System)"
        Me.HelpButton = True
        Me.ResumeLayout(False)
    End Sub

End Class
End Namespace
