Namespace WinCAAT
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Renewal_Lic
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
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Btn_Send_Mail = New System.Windows.Forms.Button()
        Me.Txt_16DigitSerialNumber = New System.Windows.Forms.TextBox()
        Me.Txt_ClientName = New System.Windows.Forms.TextBox()
        Me.Lbl_NameOfClient = New System.Windows.Forms.Label()
        Me.Lbl_SerialNumber = New System.Windows.Forms.Label()
        Me.Lbl_Request_Days = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Txt_EmailID = New System.Windows.Forms.TextBox()
        Me.lbl_Modules_Selected = New System.Windows.Forms.Label()
        Me.Lbl_MailID = New System.Windows.Forms.Label()
        Me.Cbo_Request_Days = New System.Windows.Forms.ComboBox()
        Me.Lbl_No_of_Lic = New System.Windows.Forms.Label()
        Me.Txt_No_of_Lic = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_GSTCAAT = New System.Windows.Forms.CheckBox()
        Me.Chk_TC_TemplatePro = New System.Windows.Forms.CheckBox()
        Me.Chk_eC_TemplatePro = New System.Windows.Forms.CheckBox()
        Me.Chk_sCTemplate = New System.Windows.Forms.CheckBox()
        Me.Chk_TCAAT_Pro = New System.Windows.Forms.CheckBox()
        Me.Chk_eCAAT_Pro = New System.Windows.Forms.CheckBox()
        Me.Chk_sCAAT = New System.Windows.Forms.CheckBox()
        Me.Chk_TC_Template = New System.Windows.Forms.CheckBox()
        Me.Chk_eCAAT_TS = New System.Windows.Forms.CheckBox()
        Me.Chk_eCAATBI = New System.Windows.Forms.CheckBox()
        Me.Chk_eC_Template = New System.Windows.Forms.CheckBox()
        Me.Chk_TCAAT = New System.Windows.Forms.CheckBox()
        Me.Chk_eCAAT = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Btn_Help
        '
        Me.Btn_Help.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_Help.Location = New System.Drawing.Point(5, 6)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(71, 25)
        Me.Btn_Help.TabIndex = 3
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = False
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_Cancel.Location = New System.Drawing.Point(376, 6)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(71, 25)
        Me.Btn_Cancel.TabIndex = 2
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.Btn_Send_Mail)
        Me.Panel1.Controls.Add(Me.Btn_Help)
        Me.Panel1.Controls.Add(Me.Btn_Cancel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 308)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(488, 35)
        Me.Panel1.TabIndex = 1
        '
        'Btn_Send_Mail
        '
        Me.Btn_Send_Mail.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_Send_Mail.Location = New System.Drawing.Point(290, 6)
        Me.Btn_Send_Mail.Name = "Btn_Send_Mail"
        Me.Btn_Send_Mail.Size = New System.Drawing.Size(71, 25)
        Me.Btn_Send_Mail.TabIndex = 4
        Me.Btn_Send_Mail.Text = "Send"
        Me.Btn_Send_Mail.UseVisualStyleBackColor = False
        '
        'Txt_16DigitSerialNumber
        '
        Me.Txt_16DigitSerialNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_16DigitSerialNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_16DigitSerialNumber.Enabled = False
        Me.Txt_16DigitSerialNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_16DigitSerialNumber.Location = New System.Drawing.Point(120, 265)
        Me.Txt_16DigitSerialNumber.MaxLength = 19
        Me.Txt_16DigitSerialNumber.Name = "Txt_16DigitSerialNumber"
        Me.Txt_16DigitSerialNumber.ReadOnly = True
        Me.Txt_16DigitSerialNumber.Size = New System.Drawing.Size(333, 24)
        Me.Txt_16DigitSerialNumber.TabIndex = 33
        '
        'Txt_ClientName
        '
        Me.Txt_ClientName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_ClientName.BackColor = System.Drawing.Color.White
        Me.Txt_ClientName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_ClientName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_ClientName.Location = New System.Drawing.Point(120, 6)
        Me.Txt_ClientName.MaxLength = 20
        Me.Txt_ClientName.Name = "Txt_ClientName"
        Me.Txt_ClientName.Size = New System.Drawing.Size(333, 24)
        Me.Txt_ClientName.TabIndex = 25
        '
        'Lbl_NameOfClient
        '
        Me.Lbl_NameOfClient.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Lbl_NameOfClient.AutoSize = True
        Me.Lbl_NameOfClient.Location = New System.Drawing.Point(14, 11)
        Me.Lbl_NameOfClient.Name = "Lbl_NameOfClient"
        Me.Lbl_NameOfClient.Size = New System.Drawing.Size(100, 13)
        Me.Lbl_NameOfClient.TabIndex = 0
        Me.Lbl_NameOfClient.Text = "Name of the Client :"
        '
        'Lbl_SerialNumber
        '
        Me.Lbl_SerialNumber.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Lbl_SerialNumber.AutoSize = True
        Me.Lbl_SerialNumber.Location = New System.Drawing.Point(39, 264)
        Me.Lbl_SerialNumber.Name = "Lbl_SerialNumber"
        Me.Lbl_SerialNumber.Size = New System.Drawing.Size(75, 26)
        Me.Lbl_SerialNumber.TabIndex = 1
        Me.Lbl_SerialNumber.Text = "Existing Serial Number :"
        '
        'Lbl_Request_Days
        '
        Me.Lbl_Request_Days.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Lbl_Request_Days.AutoSize = True
        Me.Lbl_Request_Days.Location = New System.Drawing.Point(8, 134)
        Me.Lbl_Request_Days.Name = "Lbl_Request_Days"
        Me.Lbl_Request_Days.Size = New System.Drawing.Size(106, 13)
        Me.Lbl_Request_Days.TabIndex = 2
        Me.Lbl_Request_Days.Text = "Request No. of Days"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 117.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Txt_EmailID, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Txt_ClientName, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Lbl_NameOfClient, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Txt_16DigitSerialNumber, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.lbl_Modules_Selected, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Lbl_MailID, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Lbl_Request_Days, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Cbo_Request_Days, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Lbl_No_of_Lic, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Txt_No_of_Lic, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Lbl_SerialNumber, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox1, 1, 4)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 6
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 73.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 91.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(488, 299)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Txt_EmailID
        '
        Me.Txt_EmailID.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_EmailID.BackColor = System.Drawing.Color.White
        Me.Txt_EmailID.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_EmailID.Location = New System.Drawing.Point(120, 45)
        Me.Txt_EmailID.MaxLength = 50
        Me.Txt_EmailID.Name = "Txt_EmailID"
        Me.Txt_EmailID.Size = New System.Drawing.Size(333, 24)
        Me.Txt_EmailID.TabIndex = 36
        '
        'lbl_Modules_Selected
        '
        Me.lbl_Modules_Selected.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lbl_Modules_Selected.AutoSize = True
        Me.lbl_Modules_Selected.Location = New System.Drawing.Point(28, 189)
        Me.lbl_Modules_Selected.Name = "lbl_Modules_Selected"
        Me.lbl_Modules_Selected.Size = New System.Drawing.Size(86, 13)
        Me.lbl_Modules_Selected.TabIndex = 39
        Me.lbl_Modules_Selected.Text = "Select Modules :"
        '
        'Lbl_MailID
        '
        Me.Lbl_MailID.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Lbl_MailID.AutoSize = True
        Me.Lbl_MailID.Location = New System.Drawing.Point(68, 50)
        Me.Lbl_MailID.Name = "Lbl_MailID"
        Me.Lbl_MailID.Size = New System.Drawing.Size(46, 13)
        Me.Lbl_MailID.TabIndex = 35
        Me.Lbl_MailID.Text = "Email ID"
        '
        'Cbo_Request_Days
        '
        Me.Cbo_Request_Days.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Request_Days.FormattingEnabled = True
        Me.Cbo_Request_Days.Location = New System.Drawing.Point(120, 126)
        Me.Cbo_Request_Days.Name = "Cbo_Request_Days"
        Me.Cbo_Request_Days.Size = New System.Drawing.Size(318, 21)
        Me.Cbo_Request_Days.TabIndex = 34
        '
        'Lbl_No_of_Lic
        '
        Me.Lbl_No_of_Lic.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Lbl_No_of_Lic.AutoSize = True
        Me.Lbl_No_of_Lic.Location = New System.Drawing.Point(33, 94)
        Me.Lbl_No_of_Lic.Name = "Lbl_No_of_Lic"
        Me.Lbl_No_of_Lic.Size = New System.Drawing.Size(81, 13)
        Me.Lbl_No_of_Lic.TabIndex = 37
        Me.Lbl_No_of_Lic.Text = "No. of Licenses"
        '
        'Txt_No_of_Lic
        '
        Me.Txt_No_of_Lic.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Txt_No_of_Lic.BackColor = System.Drawing.Color.White
        Me.Txt_No_of_Lic.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_No_of_Lic.Location = New System.Drawing.Point(120, 88)
        Me.Txt_No_of_Lic.MaxLength = 3
        Me.Txt_No_of_Lic.Name = "Txt_No_of_Lic"
        Me.Txt_No_of_Lic.Size = New System.Drawing.Size(333, 24)
        Me.Txt_No_of_Lic.TabIndex = 38
        Me.Txt_No_of_Lic.Text = "1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_GSTCAAT)
        Me.GroupBox1.Controls.Add(Me.Chk_TC_TemplatePro)
        Me.GroupBox1.Controls.Add(Me.Chk_eC_TemplatePro)
        Me.GroupBox1.Controls.Add(Me.Chk_sCTemplate)
        Me.GroupBox1.Controls.Add(Me.Chk_TCAAT_Pro)
        Me.GroupBox1.Controls.Add(Me.Chk_eCAAT_Pro)
        Me.GroupBox1.Controls.Add(Me.Chk_sCAAT)
        Me.GroupBox1.Controls.Add(Me.Chk_TC_Template)
        Me.GroupBox1.Controls.Add(Me.Chk_eCAAT_TS)
        Me.GroupBox1.Controls.Add(Me.Chk_eCAATBI)
        Me.GroupBox1.Controls.Add(Me.Chk_eC_Template)
        Me.GroupBox1.Controls.Add(Me.Chk_TCAAT)
        Me.GroupBox1.Controls.Add(Me.Chk_eCAAT)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(120, 162)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(333, 67)
        Me.GroupBox1.TabIndex = 40
        Me.GroupBox1.TabStop = False
        '
        'Chk_GSTCAAT
        '
        Me.Chk_GSTCAAT.AutoSize = True
        Me.Chk_GSTCAAT.Location = New System.Drawing.Point(514, 98)
        Me.Chk_GSTCAAT.Name = "Chk_GSTCAAT"
        Me.Chk_GSTCAAT.Size = New System.Drawing.Size(79, 17)
        Me.Chk_GSTCAAT.TabIndex = 13
        Me.Chk_GSTCAAT.Text = "GST-CAAT"
        Me.Chk_GSTCAAT.UseVisualStyleBackColor = True
        Me.Chk_GSTCAAT.Visible = False
        '
        'Chk_TC_TemplatePro
        '
        Me.Chk_TC_TemplatePro.AutoSize = True
        Me.Chk_TC_TemplatePro.Location = New System.Drawing.Point(459, 59)
        Me.Chk_TC_TemplatePro.Name = "Chk_TC_TemplatePro"
        Me.Chk_TC_TemplatePro.Size = New System.Drawing.Size(111, 17)
        Me.Chk_TC_TemplatePro.TabIndex = 12
        Me.Chk_TC_TemplatePro.Text = "Auto T- CAAT Pro"
        Me.Chk_TC_TemplatePro.UseVisualStyleBackColor = True
        Me.Chk_TC_TemplatePro.Visible = False
        '
        'Chk_eC_TemplatePro
        '
        Me.Chk_eC_TemplatePro.AutoSize = True
        Me.Chk_eC_TemplatePro.Location = New System.Drawing.Point(6, 45)
        Me.Chk_eC_TemplatePro.Name = "Chk_eC_TemplatePro"
        Me.Chk_eC_TemplatePro.Size = New System.Drawing.Size(104, 17)
        Me.Chk_eC_TemplatePro.TabIndex = 11
        Me.Chk_eC_TemplatePro.Text = "Auto eCAAT Pro"
        Me.Chk_eC_TemplatePro.UseVisualStyleBackColor = True
        '
        'Chk_sCTemplate
        '
        Me.Chk_sCTemplate.AutoSize = True
        Me.Chk_sCTemplate.Location = New System.Drawing.Point(223, 45)
        Me.Chk_sCTemplate.Name = "Chk_sCTemplate"
        Me.Chk_sCTemplate.Size = New System.Drawing.Size(89, 17)
        Me.Chk_sCTemplate.TabIndex = 10
        Me.Chk_sCTemplate.Text = "Auto S-CAAT"
        Me.Chk_sCTemplate.UseVisualStyleBackColor = True
        '
        'Chk_TCAAT_Pro
        '
        Me.Chk_TCAAT_Pro.AutoSize = True
        Me.Chk_TCAAT_Pro.Location = New System.Drawing.Point(101, 98)
        Me.Chk_TCAAT_Pro.Name = "Chk_TCAAT_Pro"
        Me.Chk_TCAAT_Pro.Size = New System.Drawing.Size(86, 17)
        Me.Chk_TCAAT_Pro.TabIndex = 9
        Me.Chk_TCAAT_Pro.Text = "T- CAAT Pro"
        Me.Chk_TCAAT_Pro.UseVisualStyleBackColor = True
        Me.Chk_TCAAT_Pro.Visible = False
        '
        'Chk_eCAAT_Pro
        '
        Me.Chk_eCAAT_Pro.AutoSize = True
        Me.Chk_eCAAT_Pro.Location = New System.Drawing.Point(123, 12)
        Me.Chk_eCAAT_Pro.Name = "Chk_eCAAT_Pro"
        Me.Chk_eCAAT_Pro.Size = New System.Drawing.Size(79, 17)
        Me.Chk_eCAAT_Pro.TabIndex = 8
        Me.Chk_eCAAT_Pro.Text = "eCAAT Pro"
        Me.Chk_eCAAT_Pro.UseVisualStyleBackColor = True
        '
        'Chk_sCAAT
        '
        Me.Chk_sCAAT.AutoSize = True
        Me.Chk_sCAAT.Location = New System.Drawing.Point(123, 45)
        Me.Chk_sCAAT.Name = "Chk_sCAAT"
        Me.Chk_sCAAT.Size = New System.Drawing.Size(64, 17)
        Me.Chk_sCAAT.TabIndex = 7
        Me.Chk_sCAAT.Text = "S-CAAT"
        Me.Chk_sCAAT.UseVisualStyleBackColor = True
        '
        'Chk_TC_Template
        '
        Me.Chk_TC_Template.AutoSize = True
        Me.Chk_TC_Template.Location = New System.Drawing.Point(203, 98)
        Me.Chk_TC_Template.Name = "Chk_TC_Template"
        Me.Chk_TC_Template.Size = New System.Drawing.Size(89, 17)
        Me.Chk_TC_Template.TabIndex = 5
        Me.Chk_TC_Template.Text = "Auto T-CAAT"
        Me.Chk_TC_Template.UseVisualStyleBackColor = True
        Me.Chk_TC_Template.Visible = False
        '
        'Chk_eCAAT_TS
        '
        Me.Chk_eCAAT_TS.AutoSize = True
        Me.Chk_eCAAT_TS.Location = New System.Drawing.Point(417, 98)
        Me.Chk_eCAAT_TS.Name = "Chk_eCAAT_TS"
        Me.Chk_eCAAT_TS.Size = New System.Drawing.Size(77, 17)
        Me.Chk_eCAAT_TS.TabIndex = 4
        Me.Chk_eCAAT_TS.Text = "eCAAT TS"
        Me.Chk_eCAAT_TS.UseVisualStyleBackColor = True
        Me.Chk_eCAAT_TS.Visible = False
        '
        'Chk_eCAATBI
        '
        Me.Chk_eCAATBI.AutoSize = True
        Me.Chk_eCAATBI.Location = New System.Drawing.Point(338, 98)
        Me.Chk_eCAATBI.Name = "Chk_eCAATBI"
        Me.Chk_eCAATBI.Size = New System.Drawing.Size(73, 17)
        Me.Chk_eCAATBI.TabIndex = 3
        Me.Chk_eCAATBI.Text = "eCAAT BI"
        Me.Chk_eCAATBI.UseVisualStyleBackColor = True
        Me.Chk_eCAATBI.Visible = False
        '
        'Chk_eC_Template
        '
        Me.Chk_eC_Template.AutoSize = True
        Me.Chk_eC_Template.Location = New System.Drawing.Point(223, 12)
        Me.Chk_eC_Template.Name = "Chk_eC_Template"
        Me.Chk_eC_Template.Size = New System.Drawing.Size(104, 17)
        Me.Chk_eC_Template.TabIndex = 2
        Me.Chk_eC_Template.Text = "Auto eCAAT Ent"
        Me.Chk_eC_Template.UseVisualStyleBackColor = True
        '
        'Chk_TCAAT
        '
        Me.Chk_TCAAT.AutoSize = True
        Me.Chk_TCAAT.Location = New System.Drawing.Point(12, 98)
        Me.Chk_TCAAT.Name = "Chk_TCAAT"
        Me.Chk_TCAAT.Size = New System.Drawing.Size(64, 17)
        Me.Chk_TCAAT.TabIndex = 1
        Me.Chk_TCAAT.Text = "T-CAAT"
        Me.Chk_TCAAT.UseVisualStyleBackColor = True
        Me.Chk_TCAAT.Visible = False
        '
        'Chk_eCAAT
        '
        Me.Chk_eCAAT.AutoSize = True
        Me.Chk_eCAAT.Location = New System.Drawing.Point(12, 12)
        Me.Chk_eCAAT.Name = "Chk_eCAAT"
        Me.Chk_eCAAT.Size = New System.Drawing.Size(79, 17)
        Me.Chk_eCAAT.TabIndex = 0
        Me.Chk_eCAAT.Text = "eCAAT Ent"
        Me.Chk_eCAAT.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(494, 346)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Frm_Renewal_Lic
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 346)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Renewal_Lic"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "New / Renew License"
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Txt_16DigitSerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents Txt_ClientName As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_NameOfClient As System.Windows.Forms.Label
    Friend WithEvents Lbl_SerialNumber As System.Windows.Forms.Label
    Friend WithEvents Lbl_Request_Days As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cbo_Request_Days As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Lbl_MailID As System.Windows.Forms.Label
    Friend WithEvents Txt_EmailID As System.Windows.Forms.TextBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Btn_Send_Mail As System.Windows.Forms.Button
    Friend WithEvents Lbl_No_of_Lic As System.Windows.Forms.Label
    Friend WithEvents Txt_No_of_Lic As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Modules_Selected As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_eCAAT_TS As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_eCAATBI As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_eC_Template As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_TCAAT As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_eCAAT As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_TC_Template As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_sCAAT As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_TCAAT_Pro As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_eCAAT_Pro As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_sCTemplate As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_eC_TemplatePro As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_TC_TemplatePro As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_GSTCAAT As System.Windows.Forms.CheckBox
End Class
End Namespace
