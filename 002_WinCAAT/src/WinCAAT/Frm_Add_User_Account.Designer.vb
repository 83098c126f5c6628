Namespace WinCAAT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Add_User_Account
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
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Chk_Open_Excel = New System.Windows.Forms.CheckBox()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Add_Users = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.TabPage_Register = New System.Windows.Forms.TabPage()
        Me.Btn_Forgot_Password = New System.Windows.Forms.LinkLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Lbl_UserName = New System.Windows.Forms.Label()
        Me.Txt_UserName = New System.Windows.Forms.TextBox()
        Me.Chk_Show_Hide_password = New System.Windows.Forms.CheckBox()
        Me.Txt_Password = New System.Windows.Forms.TextBox()
        Me.Txt_EmailID = New System.Windows.Forms.TextBox()
        Me.Lbl_Password = New System.Windows.Forms.Label()
        Me.lbl_Email_ID = New System.Windows.Forms.Label()
        Me.Txt_16DigitSerialNumber = New System.Windows.Forms.TextBox()
        Me.Lbl_SerialNumber = New System.Windows.Forms.Label()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage_Register.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(612, 334)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.Chk_Open_Excel)
        Me.Panel1.Controls.Add(Me.Btn_Cancel)
        Me.Panel1.Controls.Add(Me.Btn_Add_Users)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 282)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(606, 49)
        Me.Panel1.TabIndex = 4
        '
        'Chk_Open_Excel
        '
        Me.Chk_Open_Excel.AutoSize = True
        Me.Chk_Open_Excel.Checked = True
        Me.Chk_Open_Excel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Open_Excel.Location = New System.Drawing.Point(99, 18)
        Me.Chk_Open_Excel.Name = "Chk_Open_Excel"
        Me.Chk_Open_Excel.Size = New System.Drawing.Size(196, 17)
        Me.Chk_Open_Excel.TabIndex = 38
        Me.Chk_Open_Excel.Text = "Open Excel after process completes"
        Me.Chk_Open_Excel.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Btn_Cancel.Location = New System.Drawing.Point(519, 7)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(80, 36)
        Me.Btn_Cancel.TabIndex = 2
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = False
        '
        'Btn_Add_Users
        '
        Me.Btn_Add_Users.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_Add_Users.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Btn_Add_Users.Location = New System.Drawing.Point(332, 7)
        Me.Btn_Add_Users.Name = "Btn_Add_Users"
        Me.Btn_Add_Users.Size = New System.Drawing.Size(170, 36)
        Me.Btn_Add_Users.TabIndex = 4
        Me.Btn_Add_Users.Text = "Validate && Add Users"
        Me.Btn_Add_Users.UseVisualStyleBackColor = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage_Register)
        Me.TabControl1.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        '
        '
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
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(606, 273)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage_Register
        '
        Me.TabPage_Register.Controls.Add(Me.Btn_Forgot_Password)
        Me.TabPage_Register.Controls.Add(Me.GroupBox1)
        Me.TabPage_Register.Controls.Add(Me.Chk_Show_Hide_password)
        Me.TabPage_Register.Controls.Add(Me.Txt_Password)
        Me.TabPage_Register.Controls.Add(Me.Txt_EmailID)
        Me.TabPage_Register.Controls.Add(Me.Lbl_Password)
        Me.TabPage_Register.Controls.Add(Me.lbl_Email_ID)
        Me.TabPage_Register.Controls.Add(Me.Txt_16DigitSerialNumber)
        Me.TabPage_Register.Controls.Add(Me.Lbl_SerialNumber)
        Me.TabPage_Register.Location = New System.Drawing.Point(4, 27)
        Me.TabPage_Register.Name = "TabPage_Register"
        Me.TabPage_Register.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Register.Size = New System.Drawing.Size(598, 242)
        Me.TabPage_Register.TabIndex = 2
        Me.TabPage_Register.Text = "Add users"
        Me.TabPage_Register.UseVisualStyleBackColor = True
        '
        'Btn_Forgot_Password
        '
        Me.Btn_Forgot_Password.AutoSize = True
        Me.Btn_Forgot_Password.Location = New System.Drawing.Point(196, 130)
        Me.Btn_Forgot_Password.Name = "Btn_Forgot_Password"
        Me.Btn_Forgot_Password.Size = New System.Drawing.Size(95, 13)
        Me.Btn_Forgot_Password.TabIndex = 43
        Me.Btn_Forgot_Password.TabStop = True
        Me.Btn_Forgot_Password.Text = "Forgot Password ?"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Lbl_UserName)
        Me.GroupBox1.Controls.Add(Me.Txt_UserName)
        Me.GroupBox1.Location = New System.Drawing.Point(22, 143)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(570, 61)
        Me.GroupBox1.TabIndex = 42
        Me.GroupBox1.TabStop = False
        '
        'Lbl_UserName
        '
        Me.Lbl_UserName.AutoSize = True
        Me.Lbl_UserName.Location = New System.Drawing.Point(15, 28)
        Me.Lbl_UserName.Name = "Lbl_UserName"
        Me.Lbl_UserName.Size = New System.Drawing.Size(69, 13)
        Me.Lbl_UserName.TabIndex = 39
        Me.Lbl_UserName.Text = "Enter Name :"
        '
        'Txt_UserName
        '
        Me.Txt_UserName.Location = New System.Drawing.Point(175, 25)
        Me.Txt_UserName.Name = "Txt_UserName"
        Me.Txt_UserName.Size = New System.Drawing.Size(286, 20)
        Me.Txt_UserName.TabIndex = 40
        '
        'Chk_Show_Hide_password
        '
        Me.Chk_Show_Hide_password.AutoSize = True
        Me.Chk_Show_Hide_password.Location = New System.Drawing.Point(491, 97)
        Me.Chk_Show_Hide_password.Name = "Chk_Show_Hide_password"
        Me.Chk_Show_Hide_password.Size = New System.Drawing.Size(102, 17)
        Me.Chk_Show_Hide_password.TabIndex = 41
        Me.Chk_Show_Hide_password.Text = "Show Password"
        Me.Chk_Show_Hide_password.UseVisualStyleBackColor = True
        '
        'Txt_Password
        '
        Me.Txt_Password.Location = New System.Drawing.Point(197, 96)
        Me.Txt_Password.Name = "Txt_Password"
        Me.Txt_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Txt_Password.Size = New System.Drawing.Size(286, 20)
        Me.Txt_Password.TabIndex = 38
        '
        'Txt_EmailID
        '
        Me.Txt_EmailID.Location = New System.Drawing.Point(197, 61)
        Me.Txt_EmailID.Name = "Txt_EmailID"
        Me.Txt_EmailID.Size = New System.Drawing.Size(286, 20)
        Me.Txt_EmailID.TabIndex = 37
        '
        'Lbl_Password
        '
        Me.Lbl_Password.AutoSize = True
        Me.Lbl_Password.Location = New System.Drawing.Point(35, 99)
        Me.Lbl_Password.Name = "Lbl_Password"
        Me.Lbl_Password.Size = New System.Drawing.Size(141, 13)
        Me.Lbl_Password.TabIndex = 36
        Me.Lbl_Password.Text = "Enter Registered Password :"
        '
        'lbl_Email_ID
        '
        Me.lbl_Email_ID.AutoSize = True
        Me.lbl_Email_ID.Location = New System.Drawing.Point(35, 64)
        Me.lbl_Email_ID.Name = "lbl_Email_ID"
        Me.lbl_Email_ID.Size = New System.Drawing.Size(134, 13)
        Me.lbl_Email_ID.TabIndex = 35
        Me.lbl_Email_ID.Text = "Enter Registered Email ID :"
        '
        'Txt_16DigitSerialNumber
        '
        Me.Txt_16DigitSerialNumber.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Txt_16DigitSerialNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_16DigitSerialNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_16DigitSerialNumber.Location = New System.Drawing.Point(196, 23)
        Me.Txt_16DigitSerialNumber.MaxLength = 19
        Me.Txt_16DigitSerialNumber.Name = "Txt_16DigitSerialNumber"
        Me.Txt_16DigitSerialNumber.Size = New System.Drawing.Size(287, 24)
        Me.Txt_16DigitSerialNumber.TabIndex = 34
        '
        'Lbl_SerialNumber
        '
        Me.Lbl_SerialNumber.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Lbl_SerialNumber.AutoSize = True
        Me.Lbl_SerialNumber.Location = New System.Drawing.Point(37, 29)
        Me.Lbl_SerialNumber.Name = "Lbl_SerialNumber"
        Me.Lbl_SerialNumber.Size = New System.Drawing.Size(155, 13)
        Me.Lbl_SerialNumber.TabIndex = 2
        Me.Lbl_SerialNumber.Text = "Enter Activated Serial Number :"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Frm_Add_User_Account
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(612, 334)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Add_User_Account"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add users"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage_Register.ResumeLayout(False)
        Me.TabPage_Register.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As Windows.Forms.TableLayoutPanel
    Friend WithEvents TabControl1 As Windows.Forms.CustomTabControl
    Friend WithEvents TabPage_Register As Windows.Forms.TabPage
    Friend WithEvents Panel1 As Windows.Forms.Panel
    Friend WithEvents Btn_Cancel As Windows.Forms.Button
    Friend WithEvents Btn_Add_Users As Windows.Forms.Button
    Friend WithEvents Lbl_SerialNumber As Windows.Forms.Label
    Friend WithEvents Txt_16DigitSerialNumber As Windows.Forms.TextBox
    Friend WithEvents Txt_Password As Windows.Forms.TextBox
    Friend WithEvents Txt_EmailID As Windows.Forms.TextBox
    Friend WithEvents Lbl_Password As Windows.Forms.Label
    Friend WithEvents lbl_Email_ID As Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As Windows.Forms.ErrorProvider
    Friend WithEvents Lbl_UserName As Windows.Forms.Label
    Friend WithEvents Txt_UserName As Windows.Forms.TextBox
    Friend WithEvents Chk_Show_Hide_password As Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As Windows.Forms.GroupBox
    Friend WithEvents Btn_Forgot_Password As Windows.Forms.LinkLabel
    Friend WithEvents Chk_Open_Excel As Windows.Forms.CheckBox
End Class
End Namespace
