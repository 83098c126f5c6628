Namespace WinCAAT
Partial Class Frm_SurrenderLicense
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_SurrenderLicense))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.TabPage_Validate = New System.Windows.Forms.TabPage()
        Me.Grp_Validation = New System.Windows.Forms.GroupBox()
        Me.Btn_Forgot_Password = New System.Windows.Forms.LinkLabel()
        Me.Chk_Show_Hide_password = New System.Windows.Forms.CheckBox()
        Me.Btn_Validate = New System.Windows.Forms.Button()
        Me.Txt_Password = New System.Windows.Forms.TextBox()
        Me.Txt_EmailID = New System.Windows.Forms.TextBox()
        Me.Lbl_Password = New System.Windows.Forms.Label()
        Me.lbl_EmailID = New System.Windows.Forms.Label()
        Me.TabPage_Surrender = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Lbl_NameOfClient = New System.Windows.Forms.Label()
        Me.Lbl_SerialNumber = New System.Windows.Forms.Label()
        Me.Txt_ClientName = New System.Windows.Forms.TextBox()
        Me.Txt_16DigitSerialNumber = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Lbl_ReasonForSurrending = New System.Windows.Forms.Label()
        Me.Txt_Reason = New System.Windows.Forms.TextBox()
        Me.Lbl_CharLen = New System.Windows.Forms.Label()
        Me.Grp_Plans_List = New System.Windows.Forms.GroupBox()
        Me.Chk_GSTCAAT = New System.Windows.Forms.CheckBox()
        Me.Chk_sCTemplate = New System.Windows.Forms.CheckBox()
        Me.Chk_TcTemplatePro = New System.Windows.Forms.CheckBox()
        Me.Chk_ecTemplatePro = New System.Windows.Forms.CheckBox()
        Me.Chk_TCAAT_Pro = New System.Windows.Forms.CheckBox()
        Me.Chk_eCAAT_Pro = New System.Windows.Forms.CheckBox()
        Me.Chk_sCAAT = New System.Windows.Forms.CheckBox()
        Me.Chk_TcTemplate = New System.Windows.Forms.CheckBox()
        Me.Chk_eCAATTS = New System.Windows.Forms.CheckBox()
        Me.Chk_eCAATBI = New System.Windows.Forms.CheckBox()
        Me.Chk_ecTemplate = New System.Windows.Forms.CheckBox()
        Me.Chk_TCAAT = New System.Windows.Forms.CheckBox()
        Me.Chk_eCAAT = New System.Windows.Forms.CheckBox()
        Me.lbl_Select_Modules = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Chk_Open_Excel = New System.Windows.Forms.CheckBox()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Clear = New System.Windows.Forms.Button()
        Me.Btn_Surrender = New System.Windows.Forms.Button()
        Me.Btn_ActivateSurrender = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage_Validate.SuspendLayout()
        Me.Grp_Validation.SuspendLayout()
        Me.TabPage_Surrender.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Grp_Plans_List.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 66.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(927, 495)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage_Validate)
        Me.TabControl1.Controls.Add(Me.TabPage_Surrender)
        Me.TabControl1.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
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
        Me.TabControl1.Location = New System.Drawing.Point(4, 4)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(919, 377)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage_Validate
        '
        Me.TabPage_Validate.Controls.Add(Me.Grp_Validation)
        Me.TabPage_Validate.Location = New System.Drawing.Point(4, 30)
        Me.TabPage_Validate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage_Validate.Name = "TabPage_Validate"
        Me.TabPage_Validate.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage_Validate.Size = New System.Drawing.Size(911, 343)
        Me.TabPage_Validate.TabIndex = 2
        Me.TabPage_Validate.Text = "Validate"
        Me.TabPage_Validate.UseVisualStyleBackColor = True
        '
        'Grp_Validation
        '
        Me.Grp_Validation.Controls.Add(Me.Btn_Forgot_Password)
        Me.Grp_Validation.Controls.Add(Me.Chk_Show_Hide_password)
        Me.Grp_Validation.Controls.Add(Me.Btn_Validate)
        Me.Grp_Validation.Controls.Add(Me.Txt_Password)
        Me.Grp_Validation.Controls.Add(Me.Txt_EmailID)
        Me.Grp_Validation.Controls.Add(Me.Lbl_Password)
        Me.Grp_Validation.Controls.Add(Me.lbl_EmailID)
        Me.Grp_Validation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grp_Validation.Location = New System.Drawing.Point(4, 4)
        Me.Grp_Validation.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_Validation.Name = "Grp_Validation"
        Me.Grp_Validation.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_Validation.Size = New System.Drawing.Size(903, 335)
        Me.Grp_Validation.TabIndex = 0
        Me.Grp_Validation.TabStop = False
        '
        'Btn_Forgot_Password
        '
        Me.Btn_Forgot_Password.AutoSize = True
        Me.Btn_Forgot_Password.Location = New System.Drawing.Point(267, 155)
        Me.Btn_Forgot_Password.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Btn_Forgot_Password.Name = "Btn_Forgot_Password"
        Me.Btn_Forgot_Password.Size = New System.Drawing.Size(119, 16)
        Me.Btn_Forgot_Password.TabIndex = 39
        Me.Btn_Forgot_Password.TabStop = True
        Me.Btn_Forgot_Password.Text = "Forgot Password ?"
        '
        'Chk_Show_Hide_password
        '
        Me.Chk_Show_Hide_password.AutoSize = True
        Me.Chk_Show_Hide_password.Location = New System.Drawing.Point(665, 116)
        Me.Chk_Show_Hide_password.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_Show_Hide_password.Name = "Chk_Show_Hide_password"
        Me.Chk_Show_Hide_password.Size = New System.Drawing.Size(125, 20)
        Me.Chk_Show_Hide_password.TabIndex = 38
        Me.Chk_Show_Hide_password.Text = "Show Password"
        Me.Chk_Show_Hide_password.UseVisualStyleBackColor = True
        '
        'Btn_Validate
        '
        Me.Btn_Validate.Location = New System.Drawing.Point(331, 182)
        Me.Btn_Validate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Validate.Name = "Btn_Validate"
        Me.Btn_Validate.Size = New System.Drawing.Size(311, 36)
        Me.Btn_Validate.TabIndex = 4
        Me.Btn_Validate.Text = "Validate"
        Me.Btn_Validate.UseVisualStyleBackColor = True
        '
        'Txt_Password
        '
        Me.Txt_Password.Location = New System.Drawing.Point(267, 113)
        Me.Txt_Password.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Txt_Password.Name = "Txt_Password"
        Me.Txt_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Txt_Password.Size = New System.Drawing.Size(373, 22)
        Me.Txt_Password.TabIndex = 3
        '
        'Txt_EmailID
        '
        Me.Txt_EmailID.Location = New System.Drawing.Point(267, 55)
        Me.Txt_EmailID.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Txt_EmailID.Name = "Txt_EmailID"
        Me.Txt_EmailID.Size = New System.Drawing.Size(373, 22)
        Me.Txt_EmailID.TabIndex = 2
        '
        'Lbl_Password
        '
        Me.Lbl_Password.AutoSize = True
        Me.Lbl_Password.Location = New System.Drawing.Point(63, 122)
        Me.Lbl_Password.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_Password.Name = "Lbl_Password"
        Me.Lbl_Password.Size = New System.Drawing.Size(107, 16)
        Me.Lbl_Password.TabIndex = 1
        Me.Lbl_Password.Text = "Enter Password :"
        '
        'lbl_EmailID
        '
        Me.lbl_EmailID.AutoSize = True
        Me.lbl_EmailID.Location = New System.Drawing.Point(63, 59)
        Me.lbl_EmailID.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_EmailID.Name = "lbl_EmailID"
        Me.lbl_EmailID.Size = New System.Drawing.Size(167, 16)
        Me.lbl_EmailID.TabIndex = 0
        Me.lbl_EmailID.Text = "Enter Registered Email ID :"
        '
        'TabPage_Surrender
        '
        Me.TabPage_Surrender.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage_Surrender.Location = New System.Drawing.Point(4, 30)
        Me.TabPage_Surrender.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage_Surrender.Name = "TabPage_Surrender"
        Me.TabPage_Surrender.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage_Surrender.Size = New System.Drawing.Size(911, 343)
        Me.TabPage_Surrender.TabIndex = 0
        Me.TabPage_Surrender.Text = "Surrender"
        Me.TabPage_Surrender.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 205.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 233.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Lbl_NameOfClient, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Lbl_SerialNumber, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Txt_ClientName, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Txt_16DigitSerialNumber, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel2, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Lbl_ReasonForSurrending, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Txt_Reason, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Lbl_CharLen, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Grp_Plans_List, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lbl_Select_Modules, 0, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 47.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 143.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(903, 335)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Lbl_NameOfClient
        '
        Me.Lbl_NameOfClient.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Lbl_NameOfClient.AutoSize = True
        Me.Lbl_NameOfClient.Location = New System.Drawing.Point(80, 12)
        Me.Lbl_NameOfClient.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_NameOfClient.Name = "Lbl_NameOfClient"
        Me.Lbl_NameOfClient.Size = New System.Drawing.Size(121, 16)
        Me.Lbl_NameOfClient.TabIndex = 0
        Me.Lbl_NameOfClient.Text = "Name of the Client :"
        '
        'Lbl_SerialNumber
        '
        Me.Lbl_SerialNumber.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Lbl_SerialNumber.AutoSize = True
        Me.Lbl_SerialNumber.Location = New System.Drawing.Point(102, 56)
        Me.Lbl_SerialNumber.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_SerialNumber.Name = "Lbl_SerialNumber"
        Me.Lbl_SerialNumber.Size = New System.Drawing.Size(99, 16)
        Me.Lbl_SerialNumber.TabIndex = 1
        Me.Lbl_SerialNumber.Text = "Serial Number :"
        '
        'Txt_ClientName
        '
        Me.Txt_ClientName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_ClientName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_ClientName.Location = New System.Drawing.Point(209, 4)
        Me.Txt_ClientName.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Txt_ClientName.MaxLength = 20
        Me.Txt_ClientName.Name = "Txt_ClientName"
        Me.Txt_ClientName.ReadOnly = True
        Me.Txt_ClientName.Size = New System.Drawing.Size(381, 29)
        Me.Txt_ClientName.TabIndex = 25
        '
        'Txt_16DigitSerialNumber
        '
        Me.Txt_16DigitSerialNumber.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Txt_16DigitSerialNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_16DigitSerialNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_16DigitSerialNumber.Location = New System.Drawing.Point(209, 50)
        Me.Txt_16DigitSerialNumber.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Txt_16DigitSerialNumber.MaxLength = 19
        Me.Txt_16DigitSerialNumber.Name = "Txt_16DigitSerialNumber"
        Me.Txt_16DigitSerialNumber.ReadOnly = True
        Me.Txt_16DigitSerialNumber.Size = New System.Drawing.Size(381, 29)
        Me.Txt_16DigitSerialNumber.TabIndex = 33
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TextBox1)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.TextBox4)
        Me.Panel2.Controls.Add(Me.TextBox3)
        Me.Panel2.Controls.Add(Me.TextBox2)
        Me.Panel2.Location = New System.Drawing.Point(674, 4)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(225, 30)
        Me.Panel2.TabIndex = 4
        Me.Panel2.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(17, 6)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TextBox1.MaxLength = 4
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(77, 29)
        Me.TextBox1.TabIndex = 30
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(136, 6)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(11, 16)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "-"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 7)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(11, 16)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "-"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(-89, 7)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(11, 16)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "-"
        '
        'TextBox4
        '
        Me.TextBox4.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(304, 5)
        Me.TextBox4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TextBox4.MaxLength = 4
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.Size = New System.Drawing.Size(77, 29)
        Me.TextBox4.TabIndex = 28
        '
        'TextBox3
        '
        Me.TextBox3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(204, 5)
        Me.TextBox3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TextBox3.MaxLength = 4
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(77, 29)
        Me.TextBox3.TabIndex = 27
        '
        'TextBox2
        '
        Me.TextBox2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(104, 5)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TextBox2.MaxLength = 4
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(77, 29)
        Me.TextBox2.TabIndex = 26
        '
        'Lbl_ReasonForSurrending
        '
        Me.Lbl_ReasonForSurrending.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Lbl_ReasonForSurrending.AutoSize = True
        Me.Lbl_ReasonForSurrending.Location = New System.Drawing.Point(37, 255)
        Me.Lbl_ReasonForSurrending.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_ReasonForSurrending.Name = "Lbl_ReasonForSurrending"
        Me.Lbl_ReasonForSurrending.Size = New System.Drawing.Size(164, 16)
        Me.Lbl_ReasonForSurrending.TabIndex = 2
        Me.Lbl_ReasonForSurrending.Text = "Reasons for surrendering :"
        '
        'Txt_Reason
        '
        Me.Txt_Reason.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Txt_Reason.Location = New System.Drawing.Point(209, 196)
        Me.Txt_Reason.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Txt_Reason.Multiline = True
        Me.Txt_Reason.Name = "Txt_Reason"
        Me.Txt_Reason.Size = New System.Drawing.Size(412, 135)
        Me.Txt_Reason.TabIndex = 5
        '
        'Lbl_CharLen
        '
        Me.Lbl_CharLen.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Lbl_CharLen.AutoSize = True
        Me.Lbl_CharLen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_CharLen.ForeColor = System.Drawing.Color.Red
        Me.Lbl_CharLen.Location = New System.Drawing.Point(674, 255)
        Me.Lbl_CharLen.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_CharLen.Name = "Lbl_CharLen"
        Me.Lbl_CharLen.Size = New System.Drawing.Size(112, 17)
        Me.Lbl_CharLen.TabIndex = 32
        Me.Lbl_CharLen.Text = "(Max 300 Chars)"
        '
        'Grp_Plans_List
        '
        Me.Grp_Plans_List.Controls.Add(Me.Chk_GSTCAAT)
        Me.Grp_Plans_List.Controls.Add(Me.Chk_sCTemplate)
        Me.Grp_Plans_List.Controls.Add(Me.Chk_TcTemplatePro)
        Me.Grp_Plans_List.Controls.Add(Me.Chk_ecTemplatePro)
        Me.Grp_Plans_List.Controls.Add(Me.Chk_TCAAT_Pro)
        Me.Grp_Plans_List.Controls.Add(Me.Chk_eCAAT_Pro)
        Me.Grp_Plans_List.Controls.Add(Me.Chk_sCAAT)
        Me.Grp_Plans_List.Controls.Add(Me.Chk_TcTemplate)
        Me.Grp_Plans_List.Controls.Add(Me.Chk_eCAATTS)
        Me.Grp_Plans_List.Controls.Add(Me.Chk_eCAATBI)
        Me.Grp_Plans_List.Controls.Add(Me.Chk_ecTemplate)
        Me.Grp_Plans_List.Controls.Add(Me.Chk_TCAAT)
        Me.Grp_Plans_List.Controls.Add(Me.Chk_eCAAT)
        Me.Grp_Plans_List.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grp_Plans_List.Location = New System.Drawing.Point(209, 92)
        Me.Grp_Plans_List.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_Plans_List.Name = "Grp_Plans_List"
        Me.Grp_Plans_List.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_Plans_List.Size = New System.Drawing.Size(457, 96)
        Me.Grp_Plans_List.TabIndex = 34
        Me.Grp_Plans_List.TabStop = False
        '
        'Chk_GSTCAAT
        '
        Me.Chk_GSTCAAT.AutoSize = True
        Me.Chk_GSTCAAT.Enabled = False
        Me.Chk_GSTCAAT.Location = New System.Drawing.Point(308, 126)
        Me.Chk_GSTCAAT.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_GSTCAAT.Name = "Chk_GSTCAAT"
        Me.Chk_GSTCAAT.Size = New System.Drawing.Size(97, 20)
        Me.Chk_GSTCAAT.TabIndex = 18
        Me.Chk_GSTCAAT.Text = "GST-CAAT"
        Me.Chk_GSTCAAT.UseVisualStyleBackColor = True
        Me.Chk_GSTCAAT.Visible = False
        '
        'Chk_sCTemplate
        '
        Me.Chk_sCTemplate.AutoSize = True
        Me.Chk_sCTemplate.Enabled = False
        Me.Chk_sCTemplate.Location = New System.Drawing.Point(300, 49)
        Me.Chk_sCTemplate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_sCTemplate.Name = "Chk_sCTemplate"
        Me.Chk_sCTemplate.Size = New System.Drawing.Size(111, 20)
        Me.Chk_sCTemplate.TabIndex = 17
        Me.Chk_sCTemplate.Text = "Auto S- CAAT"
        Me.Chk_sCTemplate.UseVisualStyleBackColor = True
        Me.Chk_sCTemplate.Visible = False
        '
        'Chk_TcTemplatePro
        '
        Me.Chk_TcTemplatePro.AutoSize = True
        Me.Chk_TcTemplatePro.Enabled = False
        Me.Chk_TcTemplatePro.Location = New System.Drawing.Point(11, 126)
        Me.Chk_TcTemplatePro.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_TcTemplatePro.Name = "Chk_TcTemplatePro"
        Me.Chk_TcTemplatePro.Size = New System.Drawing.Size(129, 20)
        Me.Chk_TcTemplatePro.TabIndex = 16
        Me.Chk_TcTemplatePro.Text = "Auto T-CAATPro"
        Me.Chk_TcTemplatePro.UseVisualStyleBackColor = True
        Me.Chk_TcTemplatePro.Visible = False
        '
        'Chk_ecTemplatePro
        '
        Me.Chk_ecTemplatePro.AutoSize = True
        Me.Chk_ecTemplatePro.Enabled = False
        Me.Chk_ecTemplatePro.Location = New System.Drawing.Point(11, 49)
        Me.Chk_ecTemplatePro.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_ecTemplatePro.Name = "Chk_ecTemplatePro"
        Me.Chk_ecTemplatePro.Size = New System.Drawing.Size(124, 20)
        Me.Chk_ecTemplatePro.TabIndex = 15
        Me.Chk_ecTemplatePro.Text = "Auto eCAATPro"
        Me.Chk_ecTemplatePro.UseVisualStyleBackColor = True
        Me.Chk_ecTemplatePro.Visible = False
        '
        'Chk_TCAAT_Pro
        '
        Me.Chk_TCAAT_Pro.AutoSize = True
        Me.Chk_TCAAT_Pro.Enabled = False
        Me.Chk_TCAAT_Pro.Location = New System.Drawing.Point(515, 53)
        Me.Chk_TCAAT_Pro.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_TCAAT_Pro.Name = "Chk_TCAAT_Pro"
        Me.Chk_TCAAT_Pro.Size = New System.Drawing.Size(105, 20)
        Me.Chk_TCAAT_Pro.TabIndex = 14
        Me.Chk_TCAAT_Pro.Text = "T- CAAT Pro"
        Me.Chk_TCAAT_Pro.UseVisualStyleBackColor = True
        Me.Chk_TCAAT_Pro.Visible = False
        '
        'Chk_eCAAT_Pro
        '
        Me.Chk_eCAAT_Pro.AutoSize = True
        Me.Chk_eCAAT_Pro.Enabled = False
        Me.Chk_eCAAT_Pro.Location = New System.Drawing.Point(151, 15)
        Me.Chk_eCAAT_Pro.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_eCAAT_Pro.Name = "Chk_eCAAT_Pro"
        Me.Chk_eCAAT_Pro.Size = New System.Drawing.Size(97, 20)
        Me.Chk_eCAAT_Pro.TabIndex = 13
        Me.Chk_eCAAT_Pro.Text = "eCAAT Pro"
        Me.Chk_eCAAT_Pro.UseVisualStyleBackColor = True
        Me.Chk_eCAAT_Pro.Visible = False
        '
        'Chk_sCAAT
        '
        Me.Chk_sCAAT.AutoSize = True
        Me.Chk_sCAAT.Enabled = False
        Me.Chk_sCAAT.Location = New System.Drawing.Point(151, 50)
        Me.Chk_sCAAT.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_sCAAT.Name = "Chk_sCAAT"
        Me.Chk_sCAAT.Size = New System.Drawing.Size(81, 20)
        Me.Chk_sCAAT.TabIndex = 12
        Me.Chk_sCAAT.Text = "S- CAAT"
        Me.Chk_sCAAT.UseVisualStyleBackColor = True
        Me.Chk_sCAAT.Visible = False
        '
        'Chk_TcTemplate
        '
        Me.Chk_TcTemplate.AutoSize = True
        Me.Chk_TcTemplate.Enabled = False
        Me.Chk_TcTemplate.Location = New System.Drawing.Point(495, 81)
        Me.Chk_TcTemplate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_TcTemplate.Name = "Chk_TcTemplate"
        Me.Chk_TcTemplate.Size = New System.Drawing.Size(108, 20)
        Me.Chk_TcTemplate.TabIndex = 10
        Me.Chk_TcTemplate.Text = "Auto T-CAAT"
        Me.Chk_TcTemplate.UseVisualStyleBackColor = True
        Me.Chk_TcTemplate.Visible = False
        '
        'Chk_eCAATTS
        '
        Me.Chk_eCAATTS.AutoSize = True
        Me.Chk_eCAATTS.Enabled = False
        Me.Chk_eCAATTS.Location = New System.Drawing.Point(264, 126)
        Me.Chk_eCAATTS.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_eCAATTS.Name = "Chk_eCAATTS"
        Me.Chk_eCAATTS.Size = New System.Drawing.Size(94, 20)
        Me.Chk_eCAATTS.TabIndex = 9
        Me.Chk_eCAATTS.Text = "eCAAT TS"
        Me.Chk_eCAATTS.UseVisualStyleBackColor = True
        Me.Chk_eCAATTS.Visible = False
        '
        'Chk_eCAATBI
        '
        Me.Chk_eCAATBI.AutoSize = True
        Me.Chk_eCAATBI.Enabled = False
        Me.Chk_eCAATBI.Location = New System.Drawing.Point(159, 126)
        Me.Chk_eCAATBI.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_eCAATBI.Name = "Chk_eCAATBI"
        Me.Chk_eCAATBI.Size = New System.Drawing.Size(88, 20)
        Me.Chk_eCAATBI.TabIndex = 8
        Me.Chk_eCAATBI.Text = "eCAAT BI"
        Me.Chk_eCAATBI.UseVisualStyleBackColor = True
        Me.Chk_eCAATBI.Visible = False
        '
        'Chk_ecTemplate
        '
        Me.Chk_ecTemplate.AutoSize = True
        Me.Chk_ecTemplate.Enabled = False
        Me.Chk_ecTemplate.Location = New System.Drawing.Point(300, 15)
        Me.Chk_ecTemplate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_ecTemplate.Name = "Chk_ecTemplate"
        Me.Chk_ecTemplate.Size = New System.Drawing.Size(103, 20)
        Me.Chk_ecTemplate.TabIndex = 7
        Me.Chk_ecTemplate.Text = "Auto eCAAT"
        Me.Chk_ecTemplate.UseVisualStyleBackColor = True
        Me.Chk_ecTemplate.Visible = False
        '
        'Chk_TCAAT
        '
        Me.Chk_TCAAT.AutoSize = True
        Me.Chk_TCAAT.Enabled = False
        Me.Chk_TCAAT.Location = New System.Drawing.Point(532, 23)
        Me.Chk_TCAAT.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_TCAAT.Name = "Chk_TCAAT"
        Me.Chk_TCAAT.Size = New System.Drawing.Size(74, 20)
        Me.Chk_TCAAT.TabIndex = 6
        Me.Chk_TCAAT.Text = "TCAAT"
        Me.Chk_TCAAT.UseVisualStyleBackColor = True
        Me.Chk_TCAAT.Visible = False
        '
        'Chk_eCAAT
        '
        Me.Chk_eCAAT.AutoSize = True
        Me.Chk_eCAAT.Enabled = False
        Me.Chk_eCAAT.Location = New System.Drawing.Point(11, 15)
        Me.Chk_eCAAT.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_eCAAT.Name = "Chk_eCAAT"
        Me.Chk_eCAAT.Size = New System.Drawing.Size(73, 20)
        Me.Chk_eCAAT.TabIndex = 5
        Me.Chk_eCAAT.Text = "eCAAT"
        Me.Chk_eCAAT.UseVisualStyleBackColor = True
        '
        'lbl_Select_Modules
        '
        Me.lbl_Select_Modules.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lbl_Select_Modules.AutoSize = True
        Me.lbl_Select_Modules.Location = New System.Drawing.Point(19, 132)
        Me.lbl_Select_Modules.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Select_Modules.Name = "lbl_Select_Modules"
        Me.lbl_Select_Modules.Size = New System.Drawing.Size(182, 16)
        Me.lbl_Select_Modules.TabIndex = 35
        Me.lbl_Select_Modules.Text = "Select Modules to Surrender :"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.Chk_Open_Excel)
        Me.Panel1.Controls.Add(Me.Btn_Help)
        Me.Panel1.Controls.Add(Me.Btn_Cancel)
        Me.Panel1.Controls.Add(Me.Btn_Clear)
        Me.Panel1.Controls.Add(Me.Btn_Surrender)
        Me.Panel1.Controls.Add(Me.Btn_ActivateSurrender)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(4, 433)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(919, 58)
        Me.Panel1.TabIndex = 1
        '
        'Chk_Open_Excel
        '
        Me.Chk_Open_Excel.AutoSize = True
        Me.Chk_Open_Excel.Checked = True
        Me.Chk_Open_Excel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Open_Excel.Location = New System.Drawing.Point(277, 23)
        Me.Chk_Open_Excel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_Open_Excel.Name = "Chk_Open_Excel"
        Me.Chk_Open_Excel.Size = New System.Drawing.Size(245, 20)
        Me.Chk_Open_Excel.TabIndex = 38
        Me.Chk_Open_Excel.Text = "Open Excel after process completes"
        Me.Chk_Open_Excel.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_Help.Location = New System.Drawing.Point(7, 10)
        Me.Btn_Help.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(152, 44)
        Me.Btn_Help.TabIndex = 3
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = False
        Me.Btn_Help.Visible = False
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_Cancel.Location = New System.Drawing.Point(729, 10)
        Me.Btn_Cancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(152, 44)
        Me.Btn_Cancel.TabIndex = 2
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = False
        '
        'Btn_Clear
        '
        Me.Btn_Clear.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_Clear.Location = New System.Drawing.Point(167, 11)
        Me.Btn_Clear.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Clear.Name = "Btn_Clear"
        Me.Btn_Clear.Size = New System.Drawing.Size(31, 44)
        Me.Btn_Clear.TabIndex = 1
        Me.Btn_Clear.Text = "Clear"
        Me.Btn_Clear.UseVisualStyleBackColor = False
        Me.Btn_Clear.Visible = False
        '
        'Btn_Surrender
        '
        Me.Btn_Surrender.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_Surrender.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Surrender.Location = New System.Drawing.Point(569, 10)
        Me.Btn_Surrender.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Surrender.Name = "Btn_Surrender"
        Me.Btn_Surrender.Size = New System.Drawing.Size(152, 44)
        Me.Btn_Surrender.TabIndex = 0
        Me.Btn_Surrender.Text = "Surrender"
        Me.Btn_Surrender.UseVisualStyleBackColor = False
        '
        'Btn_ActivateSurrender
        '
        Me.Btn_ActivateSurrender.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_ActivateSurrender.Location = New System.Drawing.Point(167, 10)
        Me.Btn_ActivateSurrender.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_ActivateSurrender.Name = "Btn_ActivateSurrender"
        Me.Btn_ActivateSurrender.Size = New System.Drawing.Size(29, 44)
        Me.Btn_ActivateSurrender.TabIndex = 4
        Me.Btn_ActivateSurrender.Text = "Activate Surrender License"
        Me.Btn_ActivateSurrender.UseVisualStyleBackColor = False
        Me.Btn_ActivateSurrender.Visible = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Frm_SurrenderLicense
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(927, 495)
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_SurrenderLicense"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Surrender License"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage_Validate.ResumeLayout(False)
        Me.Grp_Validation.ResumeLayout(False)
        Me.Grp_Validation.PerformLayout()
        Me.TabPage_Surrender.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Grp_Plans_List.ResumeLayout(False)
        Me.Grp_Plans_List.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
End Namespace
