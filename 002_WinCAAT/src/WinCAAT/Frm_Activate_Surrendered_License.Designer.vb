Namespace WinCAAT
Partial Class Frm_Activate_Surrendered_License
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Activate_Surrendered_License))
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Lbl_Selected_Plans = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Grp_Plans_List = New System.Windows.Forms.GroupBox()
        Me.lbl_GSTCAAT_Days = New System.Windows.Forms.Label()
        Me.Chk_GST_CAAT = New System.Windows.Forms.CheckBox()
        Me.lbl_SCAAT_Template_Days = New System.Windows.Forms.Label()
        Me.Chk_sCAAT_Template = New System.Windows.Forms.CheckBox()
        Me.lbl_TCTemplatePro_Days = New System.Windows.Forms.Label()
        Me.Chk_TcTemplate_Pro = New System.Windows.Forms.CheckBox()
        Me.lbl_eCTemplatePro_Days = New System.Windows.Forms.Label()
        Me.Chk_ecTemplate_Pro = New System.Windows.Forms.CheckBox()
        Me.lbl_TCAAT_Pro_Days = New System.Windows.Forms.Label()
        Me.lbl_eCAAT_Pro_Days = New System.Windows.Forms.Label()
        Me.Chk_TCAAT_Pro = New System.Windows.Forms.CheckBox()
        Me.Chk_eCAAT_Pro = New System.Windows.Forms.CheckBox()
        Me.lbl_sCAAT_Days = New System.Windows.Forms.Label()
        Me.Chk_sCAAT = New System.Windows.Forms.CheckBox()
        Me.lbl_TCTemplate_Days = New System.Windows.Forms.Label()
        Me.Chk_TcTemplate = New System.Windows.Forms.CheckBox()
        Me.lbl_eCAATTS_Days = New System.Windows.Forms.Label()
        Me.lbl_eCAATBI_Days = New System.Windows.Forms.Label()
        Me.lbl_eCTemplate_Days = New System.Windows.Forms.Label()
        Me.lbl_TCAAT_Days = New System.Windows.Forms.Label()
        Me.lbl_eCAAT_Days = New System.Windows.Forms.Label()
        Me.Chk_eCAATTS = New System.Windows.Forms.CheckBox()
        Me.Chk_eCAATBI = New System.Windows.Forms.CheckBox()
        Me.Chk_ecTemplate = New System.Windows.Forms.CheckBox()
        Me.Chk_TCAAT = New System.Windows.Forms.CheckBox()
        Me.Chk_eCAAT = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Btn_Previous_Attached_SerialNumber = New System.Windows.Forms.Button()
        Me.lbl_Warning_Msg = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.TabPage_Validate = New System.Windows.Forms.TabPage()
        Me.Lbl_NameOfClient = New System.Windows.Forms.Label()
        Me.Txt_ClientName = New System.Windows.Forms.TextBox()
        Me.Cbo_Multiple_License_list = New System.Windows.Forms.ComboBox()
        Me.Btn_Forgot_Password = New System.Windows.Forms.LinkLabel()
        Me.Chk_Show_Hide_password = New System.Windows.Forms.CheckBox()
        Me.Btn_Verify_serialNumber = New System.Windows.Forms.Button()
        Me.Txt_16DigitSerialNumber = New System.Windows.Forms.TextBox()
        Me.Lbl_SerialNumber = New System.Windows.Forms.Label()
        Me.Btn_Validate = New System.Windows.Forms.Button()
        Me.Txt_Password = New System.Windows.Forms.TextBox()
        Me.Txt_EmailID = New System.Windows.Forms.TextBox()
        Me.Lbl_Password = New System.Windows.Forms.Label()
        Me.lbl_EmailID = New System.Windows.Forms.Label()
        Me.TabPage_ReactivateSurrender = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Chk_Open_Excel = New System.Windows.Forms.CheckBox()
        Me.txt_Verified_SerialNumber = New System.Windows.Forms.TextBox()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Clear = New System.Windows.Forms.Button()
        Me.Btn_ActivateSurrender = New System.Windows.Forms.Button()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Grp_Plans_List.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage_Validate.SuspendLayout()
        Me.TabPage_ReactivateSurrender.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(17, 6)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4)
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
        Me.Label6.Location = New System.Drawing.Point(87, 6)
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
        Me.Label5.Location = New System.Drawing.Point(-39, 7)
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
        Me.Label4.Location = New System.Drawing.Point(-139, 7)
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
        Me.TextBox4.Margin = New System.Windows.Forms.Padding(4)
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
        Me.TextBox3.Margin = New System.Windows.Forms.Padding(4)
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
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox2.MaxLength = 4
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(77, 29)
        Me.TextBox2.TabIndex = 26
        '
        'Lbl_Selected_Plans
        '
        Me.Lbl_Selected_Plans.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Lbl_Selected_Plans.AutoSize = True
        Me.Lbl_Selected_Plans.Location = New System.Drawing.Point(44, 146)
        Me.Lbl_Selected_Plans.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_Selected_Plans.Name = "Lbl_Selected_Plans"
        Me.Lbl_Selected_Plans.Size = New System.Drawing.Size(117, 32)
        Me.Lbl_Selected_Plans.TabIndex = 2
        Me.Lbl_Selected_Plans.Text = "Select Modules to reactivate :"
        Me.Lbl_Selected_Plans.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Lbl_Selected_Plans.Visible = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 165.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 184.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Grp_Plans_List, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Lbl_Selected_Plans, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel2, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Previous_Attached_SerialNumber, 2, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(4, 4)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(883, 284)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Grp_Plans_List
        '
        Me.Grp_Plans_List.Controls.Add(Me.lbl_GSTCAAT_Days)
        Me.Grp_Plans_List.Controls.Add(Me.Chk_GST_CAAT)
        Me.Grp_Plans_List.Controls.Add(Me.lbl_SCAAT_Template_Days)
        Me.Grp_Plans_List.Controls.Add(Me.Chk_sCAAT_Template)
        Me.Grp_Plans_List.Controls.Add(Me.lbl_TCTemplatePro_Days)
        Me.Grp_Plans_List.Controls.Add(Me.Chk_TcTemplate_Pro)
        Me.Grp_Plans_List.Controls.Add(Me.lbl_eCTemplatePro_Days)
        Me.Grp_Plans_List.Controls.Add(Me.Chk_ecTemplate_Pro)
        Me.Grp_Plans_List.Controls.Add(Me.lbl_TCAAT_Pro_Days)
        Me.Grp_Plans_List.Controls.Add(Me.lbl_eCAAT_Pro_Days)
        Me.Grp_Plans_List.Controls.Add(Me.Chk_TCAAT_Pro)
        Me.Grp_Plans_List.Controls.Add(Me.Chk_eCAAT_Pro)
        Me.Grp_Plans_List.Controls.Add(Me.lbl_sCAAT_Days)
        Me.Grp_Plans_List.Controls.Add(Me.Chk_sCAAT)
        Me.Grp_Plans_List.Controls.Add(Me.lbl_TCTemplate_Days)
        Me.Grp_Plans_List.Controls.Add(Me.Chk_TcTemplate)
        Me.Grp_Plans_List.Controls.Add(Me.lbl_eCAATTS_Days)
        Me.Grp_Plans_List.Controls.Add(Me.lbl_eCAATBI_Days)
        Me.Grp_Plans_List.Controls.Add(Me.lbl_eCTemplate_Days)
        Me.Grp_Plans_List.Controls.Add(Me.lbl_TCAAT_Days)
        Me.Grp_Plans_List.Controls.Add(Me.lbl_eCAAT_Days)
        Me.Grp_Plans_List.Controls.Add(Me.Chk_eCAATTS)
        Me.Grp_Plans_List.Controls.Add(Me.Chk_eCAATBI)
        Me.Grp_Plans_List.Controls.Add(Me.Chk_ecTemplate)
        Me.Grp_Plans_List.Controls.Add(Me.Chk_TCAAT)
        Me.Grp_Plans_List.Controls.Add(Me.Chk_eCAAT)
        Me.Grp_Plans_List.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grp_Plans_List.Location = New System.Drawing.Point(169, 45)
        Me.Grp_Plans_List.Margin = New System.Windows.Forms.Padding(4)
        Me.Grp_Plans_List.Name = "Grp_Plans_List"
        Me.Grp_Plans_List.Padding = New System.Windows.Forms.Padding(4)
        Me.Grp_Plans_List.Size = New System.Drawing.Size(526, 235)
        Me.Grp_Plans_List.TabIndex = 2
        Me.Grp_Plans_List.TabStop = False
        Me.Grp_Plans_List.Visible = False
        '
        'lbl_GSTCAAT_Days
        '
        Me.lbl_GSTCAAT_Days.AutoSize = True
        Me.lbl_GSTCAAT_Days.Location = New System.Drawing.Point(409, 299)
        Me.lbl_GSTCAAT_Days.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_GSTCAAT_Days.Name = "lbl_GSTCAAT_Days"
        Me.lbl_GSTCAAT_Days.Size = New System.Drawing.Size(63, 16)
        Me.lbl_GSTCAAT_Days.TabIndex = 26
        Me.lbl_GSTCAAT_Days.Text = "Days Left"
        Me.lbl_GSTCAAT_Days.Visible = False
        '
        'Chk_GST_CAAT
        '
        Me.Chk_GST_CAAT.AutoSize = True
        Me.Chk_GST_CAAT.Enabled = False
        Me.Chk_GST_CAAT.Location = New System.Drawing.Point(296, 298)
        Me.Chk_GST_CAAT.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_GST_CAAT.Name = "Chk_GST_CAAT"
        Me.Chk_GST_CAAT.Size = New System.Drawing.Size(97, 20)
        Me.Chk_GST_CAAT.TabIndex = 25
        Me.Chk_GST_CAAT.Text = "GST-CAAT"
        Me.Chk_GST_CAAT.UseVisualStyleBackColor = True
        Me.Chk_GST_CAAT.Visible = False
        '
        'lbl_SCAAT_Template_Days
        '
        Me.lbl_SCAAT_Template_Days.AutoSize = True
        Me.lbl_SCAAT_Template_Days.Location = New System.Drawing.Point(409, 114)
        Me.lbl_SCAAT_Template_Days.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_SCAAT_Template_Days.Name = "lbl_SCAAT_Template_Days"
        Me.lbl_SCAAT_Template_Days.Size = New System.Drawing.Size(63, 16)
        Me.lbl_SCAAT_Template_Days.TabIndex = 24
        Me.lbl_SCAAT_Template_Days.Text = "Days Left"
        '
        'Chk_sCAAT_Template
        '
        Me.Chk_sCAAT_Template.AutoSize = True
        Me.Chk_sCAAT_Template.Enabled = False
        Me.Chk_sCAAT_Template.Location = New System.Drawing.Point(247, 110)
        Me.Chk_sCAAT_Template.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_sCAAT_Template.Name = "Chk_sCAAT_Template"
        Me.Chk_sCAAT_Template.Size = New System.Drawing.Size(108, 20)
        Me.Chk_sCAAT_Template.TabIndex = 23
        Me.Chk_sCAAT_Template.Text = "Auto S-CAAT"
        Me.Chk_sCAAT_Template.UseVisualStyleBackColor = True
        '
        'lbl_TCTemplatePro_Days
        '
        Me.lbl_TCTemplatePro_Days.AutoSize = True
        Me.lbl_TCTemplatePro_Days.Location = New System.Drawing.Point(353, 151)
        Me.lbl_TCTemplatePro_Days.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_TCTemplatePro_Days.Name = "lbl_TCTemplatePro_Days"
        Me.lbl_TCTemplatePro_Days.Size = New System.Drawing.Size(63, 16)
        Me.lbl_TCTemplatePro_Days.TabIndex = 22
        Me.lbl_TCTemplatePro_Days.Text = "Days Left"
        Me.lbl_TCTemplatePro_Days.Visible = False
        '
        'Chk_TcTemplate_Pro
        '
        Me.Chk_TcTemplate_Pro.AutoSize = True
        Me.Chk_TcTemplate_Pro.Enabled = False
        Me.Chk_TcTemplate_Pro.Location = New System.Drawing.Point(205, 150)
        Me.Chk_TcTemplate_Pro.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_TcTemplate_Pro.Name = "Chk_TcTemplate_Pro"
        Me.Chk_TcTemplate_Pro.Size = New System.Drawing.Size(129, 20)
        Me.Chk_TcTemplate_Pro.TabIndex = 21
        Me.Chk_TcTemplate_Pro.Text = "Auto T-CAATPro"
        Me.Chk_TcTemplate_Pro.UseVisualStyleBackColor = True
        Me.Chk_TcTemplate_Pro.Visible = False
        '
        'lbl_eCTemplatePro_Days
        '
        Me.lbl_eCTemplatePro_Days.AutoSize = True
        Me.lbl_eCTemplatePro_Days.Location = New System.Drawing.Point(409, 66)
        Me.lbl_eCTemplatePro_Days.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_eCTemplatePro_Days.Name = "lbl_eCTemplatePro_Days"
        Me.lbl_eCTemplatePro_Days.Size = New System.Drawing.Size(63, 16)
        Me.lbl_eCTemplatePro_Days.TabIndex = 20
        Me.lbl_eCTemplatePro_Days.Text = "Days Left"
        '
        'Chk_ecTemplate_Pro
        '
        Me.Chk_ecTemplate_Pro.AutoSize = True
        Me.Chk_ecTemplate_Pro.Enabled = False
        Me.Chk_ecTemplate_Pro.Location = New System.Drawing.Point(248, 62)
        Me.Chk_ecTemplate_Pro.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_ecTemplate_Pro.Name = "Chk_ecTemplate_Pro"
        Me.Chk_ecTemplate_Pro.Size = New System.Drawing.Size(127, 20)
        Me.Chk_ecTemplate_Pro.TabIndex = 19
        Me.Chk_ecTemplate_Pro.Text = "Auto eCAAT Pro"
        Me.Chk_ecTemplate_Pro.UseVisualStyleBackColor = True
        '
        'lbl_TCAAT_Pro_Days
        '
        Me.lbl_TCAAT_Pro_Days.AutoSize = True
        Me.lbl_TCAAT_Pro_Days.Location = New System.Drawing.Point(119, 245)
        Me.lbl_TCAAT_Pro_Days.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_TCAAT_Pro_Days.Name = "lbl_TCAAT_Pro_Days"
        Me.lbl_TCAAT_Pro_Days.Size = New System.Drawing.Size(63, 16)
        Me.lbl_TCAAT_Pro_Days.TabIndex = 18
        Me.lbl_TCAAT_Pro_Days.Text = "Days Left"
        Me.lbl_TCAAT_Pro_Days.Visible = False
        '
        'lbl_eCAAT_Pro_Days
        '
        Me.lbl_eCAAT_Pro_Days.AutoSize = True
        Me.lbl_eCAAT_Pro_Days.Location = New System.Drawing.Point(409, 17)
        Me.lbl_eCAAT_Pro_Days.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_eCAAT_Pro_Days.Name = "lbl_eCAAT_Pro_Days"
        Me.lbl_eCAAT_Pro_Days.Size = New System.Drawing.Size(63, 16)
        Me.lbl_eCAAT_Pro_Days.TabIndex = 17
        Me.lbl_eCAAT_Pro_Days.Text = "Days Left"
        '
        'Chk_TCAAT_Pro
        '
        Me.Chk_TCAAT_Pro.AutoSize = True
        Me.Chk_TCAAT_Pro.Enabled = False
        Me.Chk_TCAAT_Pro.Location = New System.Drawing.Point(8, 245)
        Me.Chk_TCAAT_Pro.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_TCAAT_Pro.Name = "Chk_TCAAT_Pro"
        Me.Chk_TCAAT_Pro.Size = New System.Drawing.Size(105, 20)
        Me.Chk_TCAAT_Pro.TabIndex = 16
        Me.Chk_TCAAT_Pro.Text = "T- CAAT Pro"
        Me.Chk_TCAAT_Pro.UseVisualStyleBackColor = True
        Me.Chk_TCAAT_Pro.Visible = False
        '
        'Chk_eCAAT_Pro
        '
        Me.Chk_eCAAT_Pro.AutoSize = True
        Me.Chk_eCAAT_Pro.Enabled = False
        Me.Chk_eCAAT_Pro.Location = New System.Drawing.Point(248, 16)
        Me.Chk_eCAAT_Pro.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_eCAAT_Pro.Name = "Chk_eCAAT_Pro"
        Me.Chk_eCAAT_Pro.Size = New System.Drawing.Size(97, 20)
        Me.Chk_eCAAT_Pro.TabIndex = 15
        Me.Chk_eCAAT_Pro.Text = "eCAAT Pro"
        Me.Chk_eCAAT_Pro.UseVisualStyleBackColor = True
        '
        'lbl_sCAAT_Days
        '
        Me.lbl_sCAAT_Days.AutoSize = True
        Me.lbl_sCAAT_Days.Location = New System.Drawing.Point(148, 114)
        Me.lbl_sCAAT_Days.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_sCAAT_Days.Name = "lbl_sCAAT_Days"
        Me.lbl_sCAAT_Days.Size = New System.Drawing.Size(63, 16)
        Me.lbl_sCAAT_Days.TabIndex = 14
        Me.lbl_sCAAT_Days.Text = "Days Left"
        '
        'Chk_sCAAT
        '
        Me.Chk_sCAAT.AutoSize = True
        Me.Chk_sCAAT.Enabled = False
        Me.Chk_sCAAT.Location = New System.Drawing.Point(8, 112)
        Me.Chk_sCAAT.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_sCAAT.Name = "Chk_sCAAT"
        Me.Chk_sCAAT.Size = New System.Drawing.Size(78, 20)
        Me.Chk_sCAAT.TabIndex = 13
        Me.Chk_sCAAT.Text = "S-CAAT"
        Me.Chk_sCAAT.UseVisualStyleBackColor = True
        '
        'lbl_TCTemplate_Days
        '
        Me.lbl_TCTemplate_Days.AutoSize = True
        Me.lbl_TCTemplate_Days.Location = New System.Drawing.Point(119, 274)
        Me.lbl_TCTemplate_Days.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_TCTemplate_Days.Name = "lbl_TCTemplate_Days"
        Me.lbl_TCTemplate_Days.Size = New System.Drawing.Size(63, 16)
        Me.lbl_TCTemplate_Days.TabIndex = 11
        Me.lbl_TCTemplate_Days.Text = "Days Left"
        Me.lbl_TCTemplate_Days.Visible = False
        '
        'Chk_TcTemplate
        '
        Me.Chk_TcTemplate.AutoSize = True
        Me.Chk_TcTemplate.Enabled = False
        Me.Chk_TcTemplate.Location = New System.Drawing.Point(8, 273)
        Me.Chk_TcTemplate.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_TcTemplate.Name = "Chk_TcTemplate"
        Me.Chk_TcTemplate.Size = New System.Drawing.Size(108, 20)
        Me.Chk_TcTemplate.TabIndex = 10
        Me.Chk_TcTemplate.Text = "Auto T-CAAT"
        Me.Chk_TcTemplate.UseVisualStyleBackColor = True
        Me.Chk_TcTemplate.Visible = False
        '
        'lbl_eCAATTS_Days
        '
        Me.lbl_eCAATTS_Days.AutoSize = True
        Me.lbl_eCAATTS_Days.Location = New System.Drawing.Point(120, 150)
        Me.lbl_eCAATTS_Days.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_eCAATTS_Days.Name = "lbl_eCAATTS_Days"
        Me.lbl_eCAATTS_Days.Size = New System.Drawing.Size(63, 16)
        Me.lbl_eCAATTS_Days.TabIndex = 9
        Me.lbl_eCAATTS_Days.Text = "Days Left"
        Me.lbl_eCAATTS_Days.Visible = False
        '
        'lbl_eCAATBI_Days
        '
        Me.lbl_eCAATBI_Days.AutoSize = True
        Me.lbl_eCAATBI_Days.Location = New System.Drawing.Point(296, 278)
        Me.lbl_eCAATBI_Days.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_eCAATBI_Days.Name = "lbl_eCAATBI_Days"
        Me.lbl_eCAATBI_Days.Size = New System.Drawing.Size(63, 16)
        Me.lbl_eCAATBI_Days.TabIndex = 8
        Me.lbl_eCAATBI_Days.Text = "Days Left"
        Me.lbl_eCAATBI_Days.Visible = False
        '
        'lbl_eCTemplate_Days
        '
        Me.lbl_eCTemplate_Days.AutoSize = True
        Me.lbl_eCTemplate_Days.Location = New System.Drawing.Point(152, 66)
        Me.lbl_eCTemplate_Days.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_eCTemplate_Days.Name = "lbl_eCTemplate_Days"
        Me.lbl_eCTemplate_Days.Size = New System.Drawing.Size(63, 16)
        Me.lbl_eCTemplate_Days.TabIndex = 7
        Me.lbl_eCTemplate_Days.Text = "Days Left"
        '
        'lbl_TCAAT_Days
        '
        Me.lbl_TCAAT_Days.AutoSize = True
        Me.lbl_TCAAT_Days.Location = New System.Drawing.Point(296, 246)
        Me.lbl_TCAAT_Days.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_TCAAT_Days.Name = "lbl_TCAAT_Days"
        Me.lbl_TCAAT_Days.Size = New System.Drawing.Size(63, 16)
        Me.lbl_TCAAT_Days.TabIndex = 6
        Me.lbl_TCAAT_Days.Text = "Days Left"
        Me.lbl_TCAAT_Days.Visible = False
        '
        'lbl_eCAAT_Days
        '
        Me.lbl_eCAAT_Days.AutoSize = True
        Me.lbl_eCAAT_Days.Location = New System.Drawing.Point(147, 18)
        Me.lbl_eCAAT_Days.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_eCAAT_Days.Name = "lbl_eCAAT_Days"
        Me.lbl_eCAAT_Days.Size = New System.Drawing.Size(63, 16)
        Me.lbl_eCAAT_Days.TabIndex = 5
        Me.lbl_eCAAT_Days.Text = "Days Left"
        '
        'Chk_eCAATTS
        '
        Me.Chk_eCAATTS.AutoSize = True
        Me.Chk_eCAATTS.Enabled = False
        Me.Chk_eCAATTS.Location = New System.Drawing.Point(9, 150)
        Me.Chk_eCAATTS.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_eCAATTS.Name = "Chk_eCAATTS"
        Me.Chk_eCAATTS.Size = New System.Drawing.Size(94, 20)
        Me.Chk_eCAATTS.TabIndex = 4
        Me.Chk_eCAATTS.Text = "eCAAT TS"
        Me.Chk_eCAATTS.UseVisualStyleBackColor = True
        Me.Chk_eCAATTS.Visible = False
        '
        'Chk_eCAATBI
        '
        Me.Chk_eCAATBI.AutoSize = True
        Me.Chk_eCAATBI.Enabled = False
        Me.Chk_eCAATBI.Location = New System.Drawing.Point(185, 273)
        Me.Chk_eCAATBI.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_eCAATBI.Name = "Chk_eCAATBI"
        Me.Chk_eCAATBI.Size = New System.Drawing.Size(88, 20)
        Me.Chk_eCAATBI.TabIndex = 3
        Me.Chk_eCAATBI.Text = "eCAAT BI"
        Me.Chk_eCAATBI.UseVisualStyleBackColor = True
        Me.Chk_eCAATBI.Visible = False
        '
        'Chk_ecTemplate
        '
        Me.Chk_ecTemplate.AutoSize = True
        Me.Chk_ecTemplate.Enabled = False
        Me.Chk_ecTemplate.Location = New System.Drawing.Point(8, 65)
        Me.Chk_ecTemplate.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_ecTemplate.Name = "Chk_ecTemplate"
        Me.Chk_ecTemplate.Size = New System.Drawing.Size(125, 20)
        Me.Chk_ecTemplate.TabIndex = 2
        Me.Chk_ecTemplate.Text = "Auto eCAAT Ent"
        Me.Chk_ecTemplate.UseVisualStyleBackColor = True
        '
        'Chk_TCAAT
        '
        Me.Chk_TCAAT.AutoSize = True
        Me.Chk_TCAAT.Enabled = False
        Me.Chk_TCAAT.Location = New System.Drawing.Point(204, 245)
        Me.Chk_TCAAT.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_TCAAT.Name = "Chk_TCAAT"
        Me.Chk_TCAAT.Size = New System.Drawing.Size(74, 20)
        Me.Chk_TCAAT.TabIndex = 1
        Me.Chk_TCAAT.Text = "TCAAT"
        Me.Chk_TCAAT.UseVisualStyleBackColor = True
        Me.Chk_TCAAT.Visible = False
        '
        'Chk_eCAAT
        '
        Me.Chk_eCAAT.AutoSize = True
        Me.Chk_eCAAT.Enabled = False
        Me.Chk_eCAAT.Location = New System.Drawing.Point(8, 16)
        Me.Chk_eCAAT.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_eCAAT.Name = "Chk_eCAAT"
        Me.Chk_eCAAT.Size = New System.Drawing.Size(73, 20)
        Me.Chk_eCAAT.TabIndex = 0
        Me.Chk_eCAAT.Text = "eCAAT"
        Me.Chk_eCAAT.UseVisualStyleBackColor = True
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
        Me.Panel2.Location = New System.Drawing.Point(703, 4)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(176, 31)
        Me.Panel2.TabIndex = 4
        Me.Panel2.Visible = False
        '
        'Btn_Previous_Attached_SerialNumber
        '
        Me.Btn_Previous_Attached_SerialNumber.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Btn_Previous_Attached_SerialNumber.Location = New System.Drawing.Point(703, 148)
        Me.Btn_Previous_Attached_SerialNumber.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_Previous_Attached_SerialNumber.Name = "Btn_Previous_Attached_SerialNumber"
        Me.Btn_Previous_Attached_SerialNumber.Size = New System.Drawing.Size(176, 28)
        Me.Btn_Previous_Attached_SerialNumber.TabIndex = 35
        Me.Btn_Previous_Attached_SerialNumber.Text = "Attached Serial numbers"
        Me.Btn_Previous_Attached_SerialNumber.UseVisualStyleBackColor = True
        Me.Btn_Previous_Attached_SerialNumber.Visible = False
        '
        'lbl_Warning_Msg
        '
        Me.lbl_Warning_Msg.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbl_Warning_Msg.AutoSize = True
        Me.lbl_Warning_Msg.Location = New System.Drawing.Point(167, 37)
        Me.lbl_Warning_Msg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Warning_Msg.Name = "lbl_Warning_Msg"
        Me.lbl_Warning_Msg.Size = New System.Drawing.Size(48, 16)
        Me.lbl_Warning_Msg.TabIndex = 35
        Me.lbl_Warning_Msg.Text = "Label1"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 68.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(907, 461)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage_Validate)
        Me.TabControl1.Controls.Add(Me.TabPage_ReactivateSurrender)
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
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(899, 385)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage_Validate
        '
        Me.TabPage_Validate.BackColor = System.Drawing.Color.White
        Me.TabPage_Validate.Controls.Add(Me.Lbl_NameOfClient)
        Me.TabPage_Validate.Controls.Add(Me.Txt_ClientName)
        Me.TabPage_Validate.Controls.Add(Me.Cbo_Multiple_License_list)
        Me.TabPage_Validate.Controls.Add(Me.Btn_Forgot_Password)
        Me.TabPage_Validate.Controls.Add(Me.Chk_Show_Hide_password)
        Me.TabPage_Validate.Controls.Add(Me.Btn_Verify_serialNumber)
        Me.TabPage_Validate.Controls.Add(Me.Txt_16DigitSerialNumber)
        Me.TabPage_Validate.Controls.Add(Me.Lbl_SerialNumber)
        Me.TabPage_Validate.Controls.Add(Me.Btn_Validate)
        Me.TabPage_Validate.Controls.Add(Me.Txt_Password)
        Me.TabPage_Validate.Controls.Add(Me.Txt_EmailID)
        Me.TabPage_Validate.Controls.Add(Me.Lbl_Password)
        Me.TabPage_Validate.Controls.Add(Me.lbl_EmailID)
        Me.TabPage_Validate.Location = New System.Drawing.Point(4, 30)
        Me.TabPage_Validate.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage_Validate.Name = "TabPage_Validate"
        Me.TabPage_Validate.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage_Validate.Size = New System.Drawing.Size(891, 351)
        Me.TabPage_Validate.TabIndex = 2
        Me.TabPage_Validate.Text = "Validate"
        '
        'Lbl_NameOfClient
        '
        Me.Lbl_NameOfClient.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Lbl_NameOfClient.AutoSize = True
        Me.Lbl_NameOfClient.Location = New System.Drawing.Point(8, 224)
        Me.Lbl_NameOfClient.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_NameOfClient.Name = "Lbl_NameOfClient"
        Me.Lbl_NameOfClient.Size = New System.Drawing.Size(121, 16)
        Me.Lbl_NameOfClient.TabIndex = 39
        Me.Lbl_NameOfClient.Text = "Name of the Client :"
        Me.Lbl_NameOfClient.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Txt_ClientName
        '
        Me.Txt_ClientName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_ClientName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_ClientName.Location = New System.Drawing.Point(199, 207)
        Me.Txt_ClientName.Margin = New System.Windows.Forms.Padding(4)
        Me.Txt_ClientName.MaxLength = 20
        Me.Txt_ClientName.Name = "Txt_ClientName"
        Me.Txt_ClientName.Size = New System.Drawing.Size(373, 29)
        Me.Txt_ClientName.TabIndex = 40
        '
        'Cbo_Multiple_License_list
        '
        Me.Cbo_Multiple_License_list.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Multiple_License_list.FormattingEnabled = True
        Me.Cbo_Multiple_License_list.Location = New System.Drawing.Point(580, 40)
        Me.Cbo_Multiple_License_list.Margin = New System.Windows.Forms.Padding(4)
        Me.Cbo_Multiple_License_list.Name = "Cbo_Multiple_License_list"
        Me.Cbo_Multiple_License_list.Size = New System.Drawing.Size(63, 24)
        Me.Cbo_Multiple_License_list.TabIndex = 38
        Me.Cbo_Multiple_License_list.Visible = False
        '
        'Btn_Forgot_Password
        '
        Me.Btn_Forgot_Password.AutoSize = True
        Me.Btn_Forgot_Password.Location = New System.Drawing.Point(261, 176)
        Me.Btn_Forgot_Password.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Btn_Forgot_Password.Name = "Btn_Forgot_Password"
        Me.Btn_Forgot_Password.Size = New System.Drawing.Size(119, 16)
        Me.Btn_Forgot_Password.TabIndex = 37
        Me.Btn_Forgot_Password.TabStop = True
        Me.Btn_Forgot_Password.Text = "Forgot Password ?"
        '
        'Chk_Show_Hide_password
        '
        Me.Chk_Show_Hide_password.AutoSize = True
        Me.Chk_Show_Hide_password.Location = New System.Drawing.Point(603, 137)
        Me.Chk_Show_Hide_password.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_Show_Hide_password.Name = "Chk_Show_Hide_password"
        Me.Chk_Show_Hide_password.Size = New System.Drawing.Size(125, 20)
        Me.Chk_Show_Hide_password.TabIndex = 36
        Me.Chk_Show_Hide_password.Text = "Show Password"
        Me.Chk_Show_Hide_password.UseVisualStyleBackColor = True
        '
        'Btn_Verify_serialNumber
        '
        Me.Btn_Verify_serialNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Btn_Verify_serialNumber.Location = New System.Drawing.Point(662, 29)
        Me.Btn_Verify_serialNumber.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_Verify_serialNumber.Name = "Btn_Verify_serialNumber"
        Me.Btn_Verify_serialNumber.Size = New System.Drawing.Size(162, 61)
        Me.Btn_Verify_serialNumber.TabIndex = 35
        Me.Btn_Verify_serialNumber.Text = "Verify Serial Number"
        Me.Btn_Verify_serialNumber.UseVisualStyleBackColor = True
        '
        'Txt_16DigitSerialNumber
        '
        Me.Txt_16DigitSerialNumber.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Txt_16DigitSerialNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Txt_16DigitSerialNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_16DigitSerialNumber.Location = New System.Drawing.Point(199, 38)
        Me.Txt_16DigitSerialNumber.Margin = New System.Windows.Forms.Padding(4)
        Me.Txt_16DigitSerialNumber.MaxLength = 19
        Me.Txt_16DigitSerialNumber.Name = "Txt_16DigitSerialNumber"
        Me.Txt_16DigitSerialNumber.Size = New System.Drawing.Size(373, 29)
        Me.Txt_16DigitSerialNumber.TabIndex = 34
        '
        'Lbl_SerialNumber
        '
        Me.Lbl_SerialNumber.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Lbl_SerialNumber.AutoSize = True
        Me.Lbl_SerialNumber.Location = New System.Drawing.Point(8, 43)
        Me.Lbl_SerialNumber.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_SerialNumber.Name = "Lbl_SerialNumber"
        Me.Lbl_SerialNumber.Size = New System.Drawing.Size(99, 16)
        Me.Lbl_SerialNumber.TabIndex = 10
        Me.Lbl_SerialNumber.Text = "Serial Number :"
        '
        'Btn_Validate
        '
        Me.Btn_Validate.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_Validate.Location = New System.Drawing.Point(698, 239)
        Me.Btn_Validate.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_Validate.Name = "Btn_Validate"
        Me.Btn_Validate.Size = New System.Drawing.Size(170, 36)
        Me.Btn_Validate.TabIndex = 9
        Me.Btn_Validate.Text = "Validate"
        Me.Btn_Validate.UseVisualStyleBackColor = False
        Me.Btn_Validate.Visible = False
        '
        'Txt_Password
        '
        Me.Txt_Password.Location = New System.Drawing.Point(199, 135)
        Me.Txt_Password.Margin = New System.Windows.Forms.Padding(4)
        Me.Txt_Password.Name = "Txt_Password"
        Me.Txt_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Txt_Password.Size = New System.Drawing.Size(373, 22)
        Me.Txt_Password.TabIndex = 8
        '
        'Txt_EmailID
        '
        Me.Txt_EmailID.Location = New System.Drawing.Point(199, 89)
        Me.Txt_EmailID.Margin = New System.Windows.Forms.Padding(4)
        Me.Txt_EmailID.Name = "Txt_EmailID"
        Me.Txt_EmailID.Size = New System.Drawing.Size(373, 22)
        Me.Txt_EmailID.TabIndex = 7
        '
        'Lbl_Password
        '
        Me.Lbl_Password.AutoSize = True
        Me.Lbl_Password.Location = New System.Drawing.Point(8, 141)
        Me.Lbl_Password.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_Password.Name = "Lbl_Password"
        Me.Lbl_Password.Size = New System.Drawing.Size(107, 16)
        Me.Lbl_Password.TabIndex = 6
        Me.Lbl_Password.Text = "Enter Password :"
        '
        'lbl_EmailID
        '
        Me.lbl_EmailID.AutoSize = True
        Me.lbl_EmailID.Location = New System.Drawing.Point(8, 89)
        Me.lbl_EmailID.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_EmailID.Name = "lbl_EmailID"
        Me.lbl_EmailID.Size = New System.Drawing.Size(167, 16)
        Me.lbl_EmailID.TabIndex = 5
        Me.lbl_EmailID.Text = "Enter Registered Email ID :"
        '
        'TabPage_ReactivateSurrender
        '
        Me.TabPage_ReactivateSurrender.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage_ReactivateSurrender.Location = New System.Drawing.Point(4, 30)
        Me.TabPage_ReactivateSurrender.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage_ReactivateSurrender.Name = "TabPage_ReactivateSurrender"
        Me.TabPage_ReactivateSurrender.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage_ReactivateSurrender.Size = New System.Drawing.Size(891, 292)
        Me.TabPage_ReactivateSurrender.TabIndex = 0
        Me.TabPage_ReactivateSurrender.Text = "Activate surrender Lic."
        Me.TabPage_ReactivateSurrender.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Chk_Open_Excel)
        Me.Panel1.Controls.Add(Me.txt_Verified_SerialNumber)
        Me.Panel1.Controls.Add(Me.Btn_Help)
        Me.Panel1.Controls.Add(Me.Btn_Cancel)
        Me.Panel1.Controls.Add(Me.Btn_Clear)
        Me.Panel1.Controls.Add(Me.Btn_ActivateSurrender)
        Me.Panel1.Controls.Add(Me.lbl_Warning_Msg)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(4, 397)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(899, 60)
        Me.Panel1.TabIndex = 1
        '
        'Chk_Open_Excel
        '
        Me.Chk_Open_Excel.AutoSize = True
        Me.Chk_Open_Excel.Checked = True
        Me.Chk_Open_Excel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Open_Excel.Location = New System.Drawing.Point(227, 21)
        Me.Chk_Open_Excel.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_Open_Excel.Name = "Chk_Open_Excel"
        Me.Chk_Open_Excel.Size = New System.Drawing.Size(245, 20)
        Me.Chk_Open_Excel.TabIndex = 36
        Me.Chk_Open_Excel.Text = "Open Excel after process completes"
        Me.Chk_Open_Excel.UseVisualStyleBackColor = True
        '
        'txt_Verified_SerialNumber
        '
        Me.txt_Verified_SerialNumber.Location = New System.Drawing.Point(167, 10)
        Me.txt_Verified_SerialNumber.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_Verified_SerialNumber.Name = "txt_Verified_SerialNumber"
        Me.txt_Verified_SerialNumber.Size = New System.Drawing.Size(24, 22)
        Me.txt_Verified_SerialNumber.TabIndex = 10
        Me.txt_Verified_SerialNumber.Visible = False
        '
        'Btn_Help
        '
        Me.Btn_Help.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_Help.Location = New System.Drawing.Point(7, 10)
        Me.Btn_Help.Margin = New System.Windows.Forms.Padding(4)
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
        Me.Btn_Cancel.Location = New System.Drawing.Point(720, 10)
        Me.Btn_Cancel.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(152, 44)
        Me.Btn_Cancel.TabIndex = 2
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = False
        '
        'Btn_Clear
        '
        Me.Btn_Clear.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_Clear.Location = New System.Drawing.Point(167, 6)
        Me.Btn_Clear.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_Clear.Name = "Btn_Clear"
        Me.Btn_Clear.Size = New System.Drawing.Size(41, 44)
        Me.Btn_Clear.TabIndex = 1
        Me.Btn_Clear.Text = "Clear"
        Me.Btn_Clear.UseVisualStyleBackColor = False
        Me.Btn_Clear.Visible = False
        '
        'Btn_ActivateSurrender
        '
        Me.Btn_ActivateSurrender.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_ActivateSurrender.Enabled = False
        Me.Btn_ActivateSurrender.Location = New System.Drawing.Point(508, 10)
        Me.Btn_ActivateSurrender.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_ActivateSurrender.Name = "Btn_ActivateSurrender"
        Me.Btn_ActivateSurrender.Size = New System.Drawing.Size(204, 44)
        Me.Btn_ActivateSurrender.TabIndex = 4
        Me.Btn_ActivateSurrender.Text = "Re-activate"
        Me.Btn_ActivateSurrender.UseVisualStyleBackColor = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Frm_Activate_Surrendered_License
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(907, 461)
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Activate_Surrendered_License"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Activate Surrendered License"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Grp_Plans_List.ResumeLayout(False)
        Me.Grp_Plans_List.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage_Validate.ResumeLayout(False)
        Me.TabPage_Validate.PerformLayout()
        Me.TabPage_ReactivateSurrender.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
