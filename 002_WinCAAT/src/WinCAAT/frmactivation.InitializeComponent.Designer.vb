' Designer part of frmactivation (the form came with its WithEvents fields but no InitializeComponent): creates and places the controls its code uses.
Namespace WinCAAT
Partial Class frmactivation

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.niMain = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.BGW_Download = New System.ComponentModel.BackgroundWorker()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.CmdCancel = New System.Windows.Forms.Button()
        Me.TabPage_Welcome = New System.Windows.Forms.TabPage()
        Me.TabPage_ActivateSurrenderLicense = New System.Windows.Forms.TabPage()
        Me.TabPage_GetActivation = New System.Windows.Forms.TabPage()
        Me.TabPage_Registration = New System.Windows.Forms.TabPage()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CmdACtivation = New System.Windows.Forms.Button()
        Me.btnApplicationStatus = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Radio_Online = New System.Windows.Forms.RadioButton()
        Me.Radio_Offline = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtGKClientName = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Txt_16DigitSerialNumber = New System.Windows.Forms.TextBox()
        Me.Cbo_Multiple_License_list = New System.Windows.Forms.ComboBox()
        Me.Btn_Verify_SerialNumber = New System.Windows.Forms.Button()
        Me.txt_Verified_SerialNumber = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Chk_Activate_eCAAT = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_TCAAT = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_eCTemplates = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_eCAAT_BI = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_eCAAT_TS = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_TCTemplates = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_sCAAT = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_eCAAT_Pro = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_TCAAT_Pro = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_eCTemplatesPro = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_TCTemplatesPro = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_SCTemplate = New System.Windows.Forms.CheckBox()
        Me.Chk_Activate_GSTCAAT = New System.Windows.Forms.CheckBox()
        Me.Btn_Previous_Attached_SerialNumber = New System.Windows.Forms.Button()
        Me.CmdGetACtivationCode = New System.Windows.Forms.Button()
        Me.Btn_Offline_Activate = New System.Windows.Forms.Button()
        Me.Btn_Next = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txt_DemoClientName = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txt_DemoSerialNumber = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txt_Demo_EmailID = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Btn_DemoVerify_SerialNumber = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Chk_Demo_eCAAT = New System.Windows.Forms.CheckBox()
        Me.Chk_Demo_TCAAT = New System.Windows.Forms.CheckBox()
        Me.Chk_Demo_eC_Template = New System.Windows.Forms.CheckBox()
        Me.Chk_Demo_eCAAT_BI = New System.Windows.Forms.CheckBox()
        Me.Chk_Demo_eCAAT_TS = New System.Windows.Forms.CheckBox()
        Me.Chk_Demo_TC_Template = New System.Windows.Forms.CheckBox()
        Me.Btn_Act_Demo_Lic = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtGetActSerialNo = New System.Windows.Forms.MaskedTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CboDays = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtGeneratedKey = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblApplicationStatus = New System.Windows.Forms.Label()
        Me.btnTestKey = New System.Windows.Forms.Button()
        Me.lblVKStatus = New System.Windows.Forms.Label()
        Me.Panel_NotifyMe = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.gLic_NotifyUpDown = New System.Windows.Forms.NumericUpDown()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Grp_Registration = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Rb_New_Registration = New System.Windows.Forms.RadioButton()
        Me.Rb_Existing_Registration = New System.Windows.Forms.RadioButton()
        Me.Grp_Reg = New System.Windows.Forms.GroupBox()
        Me.lbl_Email_ID = New System.Windows.Forms.Label()
        Me.Txt_EmailID = New System.Windows.Forms.TextBox()
        Me.Lbl_Password = New System.Windows.Forms.Label()
        Me.Txt_Password = New System.Windows.Forms.TextBox()
        Me.Lbl_Reenter_Pwd = New System.Windows.Forms.Label()
        Me.txt_Reenter_Reg_Password = New System.Windows.Forms.TextBox()
        Me.Chk_Show_Hide_password = New System.Windows.Forms.CheckBox()
        Me.Btn_Forgot_Password = New System.Windows.Forms.LinkLabel()
        Me.Chk_Add_softwares_to_excel = New System.Windows.Forms.CheckBox()
        Me.Chk_Open_Excel = New System.Windows.Forms.CheckBox()
        Me.Btn_Activate = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Panel4
        '
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Height = 40
        '
        'TabControl1
        '
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'CmdCancel
        '
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.Location = New System.Drawing.Point(608, 8)
        Me.CmdCancel.Size = New System.Drawing.Size(90, 25)
        Me.CmdCancel.Text = "Cancel"
        '
        'TabPage_Welcome
        '
        Me.TabPage_Welcome.Name = "TabPage_Welcome"
        Me.TabPage_Welcome.Text = "Welcome"
        Me.TabPage_Welcome.UseVisualStyleBackColor = True
        '
        'TabPage_ActivateSurrenderLicense
        '
        Me.TabPage_ActivateSurrenderLicense.Name = "TabPage_ActivateSurrenderLicense"
        Me.TabPage_ActivateSurrenderLicense.Text = "Activate License"
        Me.TabPage_ActivateSurrenderLicense.UseVisualStyleBackColor = True
        '
        'TabPage_GetActivation
        '
        Me.TabPage_GetActivation.Name = "TabPage_GetActivation"
        Me.TabPage_GetActivation.Text = "Activation Code"
        Me.TabPage_GetActivation.UseVisualStyleBackColor = True
        '
        'TabPage_Registration
        '
        Me.TabPage_Registration.Name = "TabPage_Registration"
        Me.TabPage_Registration.Text = "Registration"
        Me.TabPage_Registration.UseVisualStyleBackColor = True
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'Panel1
        '
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Height = 36
        '
        'CmdACtivation
        '
        Me.CmdACtivation.Name = "CmdACtivation"
        Me.CmdACtivation.Location = New System.Drawing.Point(8, 6)
        Me.CmdACtivation.Size = New System.Drawing.Size(110, 25)
        Me.CmdACtivation.Text = "Activation"
        Me.CmdACtivation.Visible = False
        '
        'btnApplicationStatus
        '
        Me.btnApplicationStatus.Name = "btnApplicationStatus"
        Me.btnApplicationStatus.Location = New System.Drawing.Point(124, 6)
        Me.btnApplicationStatus.Size = New System.Drawing.Size(130, 25)
        Me.btnApplicationStatus.Text = "Application Status"
        Me.btnApplicationStatus.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Location = New System.Drawing.Point(8, 6)
        Me.Panel2.Size = New System.Drawing.Size(680, 26)
        '
        'Radio_Online
        '
        Me.Radio_Online.Name = "Radio_Online"
        Me.Radio_Online.Location = New System.Drawing.Point(4, 3)
        Me.Radio_Online.Size = New System.Drawing.Size(150, 20)
        Me.Radio_Online.Text = "Online activation"
        '
        'Radio_Offline
        '
        Me.Radio_Offline.Name = "Radio_Offline"
        Me.Radio_Offline.Location = New System.Drawing.Point(160, 3)
        Me.Radio_Offline.Size = New System.Drawing.Size(150, 20)
        Me.Radio_Offline.Text = "Offline activation"
        '
        'GroupBox3
        '
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Location = New System.Drawing.Point(8, 34)
        Me.GroupBox3.Size = New System.Drawing.Size(420, 420)
        Me.GroupBox3.Text = "Paid license"
        '
        'Label6
        '
        Me.Label6.Name = "Label6"
        Me.Label6.Location = New System.Drawing.Point(10, 24)
        Me.Label6.Size = New System.Drawing.Size(150, 20)
        Me.Label6.Text = "Client name :"
        '
        'txtGKClientName
        '
        Me.txtGKClientName.Name = "txtGKClientName"
        Me.txtGKClientName.Location = New System.Drawing.Point(165, 21)
        Me.txtGKClientName.Size = New System.Drawing.Size(240, 20)
        '
        'Label7
        '
        Me.Label7.Name = "Label7"
        Me.Label7.Location = New System.Drawing.Point(10, 52)
        Me.Label7.Size = New System.Drawing.Size(150, 20)
        Me.Label7.Text = "16 digit serial number :"
        '
        'Txt_16DigitSerialNumber
        '
        Me.Txt_16DigitSerialNumber.Name = "Txt_16DigitSerialNumber"
        Me.Txt_16DigitSerialNumber.Location = New System.Drawing.Point(165, 49)
        Me.Txt_16DigitSerialNumber.Size = New System.Drawing.Size(160, 20)
        Me.Txt_16DigitSerialNumber.MaxLength = 19
        '
        'Cbo_Multiple_License_list
        '
        Me.Cbo_Multiple_License_list.Name = "Cbo_Multiple_License_list"
        Me.Cbo_Multiple_License_list.Location = New System.Drawing.Point(330, 49)
        Me.Cbo_Multiple_License_list.Size = New System.Drawing.Size(75, 21)
        Me.Cbo_Multiple_License_list.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Multiple_License_list.Visible = False
        '
        'Btn_Verify_SerialNumber
        '
        Me.Btn_Verify_SerialNumber.Name = "Btn_Verify_SerialNumber"
        Me.Btn_Verify_SerialNumber.Location = New System.Drawing.Point(165, 76)
        Me.Btn_Verify_SerialNumber.Size = New System.Drawing.Size(130, 25)
        Me.Btn_Verify_SerialNumber.Text = "Verify serial no."
        '
        'txt_Verified_SerialNumber
        '
        Me.txt_Verified_SerialNumber.Name = "txt_Verified_SerialNumber"
        Me.txt_Verified_SerialNumber.Location = New System.Drawing.Point(300, 78)
        Me.txt_Verified_SerialNumber.Size = New System.Drawing.Size(105, 20)
        Me.txt_Verified_SerialNumber.ReadOnly = True
        Me.txt_Verified_SerialNumber.Visible = False
        '
        'Label8
        '
        Me.Label8.Name = "Label8"
        Me.Label8.Location = New System.Drawing.Point(10, 110)
        Me.Label8.Size = New System.Drawing.Size(300, 18)
        Me.Label8.Text = "Modules in your plan :"
        '
        'Panel3
        '
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Location = New System.Drawing.Point(10, 130)
        Me.Panel3.Size = New System.Drawing.Size(400, 200)
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'Chk_Activate_eCAAT
        '
        Me.Chk_Activate_eCAAT.Name = "Chk_Activate_eCAAT"
        Me.Chk_Activate_eCAAT.Location = New System.Drawing.Point(6, 4)
        Me.Chk_Activate_eCAAT.Size = New System.Drawing.Size(190, 22)
        Me.Chk_Activate_eCAAT.Text = "eCAAT"
        Me.Chk_Activate_eCAAT.Enabled = False
        '
        'Chk_Activate_TCAAT
        '
        Me.Chk_Activate_TCAAT.Name = "Chk_Activate_TCAAT"
        Me.Chk_Activate_TCAAT.Location = New System.Drawing.Point(6, 28)
        Me.Chk_Activate_TCAAT.Size = New System.Drawing.Size(190, 22)
        Me.Chk_Activate_TCAAT.Text = "T-CAAT"
        Me.Chk_Activate_TCAAT.Enabled = False
        '
        'Chk_Activate_eCTemplates
        '
        Me.Chk_Activate_eCTemplates.Name = "Chk_Activate_eCTemplates"
        Me.Chk_Activate_eCTemplates.Location = New System.Drawing.Point(6, 52)
        Me.Chk_Activate_eCTemplates.Size = New System.Drawing.Size(190, 22)
        Me.Chk_Activate_eCTemplates.Text = "Auto eCAAT"
        Me.Chk_Activate_eCTemplates.Enabled = False
        '
        'Chk_Activate_eCAAT_BI
        '
        Me.Chk_Activate_eCAAT_BI.Name = "Chk_Activate_eCAAT_BI"
        Me.Chk_Activate_eCAAT_BI.Location = New System.Drawing.Point(6, 76)
        Me.Chk_Activate_eCAAT_BI.Size = New System.Drawing.Size(190, 22)
        Me.Chk_Activate_eCAAT_BI.Text = "eCAAT BI"
        Me.Chk_Activate_eCAAT_BI.Enabled = False
        '
        'Chk_Activate_eCAAT_TS
        '
        Me.Chk_Activate_eCAAT_TS.Name = "Chk_Activate_eCAAT_TS"
        Me.Chk_Activate_eCAAT_TS.Location = New System.Drawing.Point(6, 100)
        Me.Chk_Activate_eCAAT_TS.Size = New System.Drawing.Size(190, 22)
        Me.Chk_Activate_eCAAT_TS.Text = "eCAAT TS"
        Me.Chk_Activate_eCAAT_TS.Enabled = False
        '
        'Chk_Activate_TCTemplates
        '
        Me.Chk_Activate_TCTemplates.Name = "Chk_Activate_TCTemplates"
        Me.Chk_Activate_TCTemplates.Location = New System.Drawing.Point(6, 124)
        Me.Chk_Activate_TCTemplates.Size = New System.Drawing.Size(190, 22)
        Me.Chk_Activate_TCTemplates.Text = "Auto T-CAAT"
        Me.Chk_Activate_TCTemplates.Enabled = False
        '
        'Chk_Activate_sCAAT
        '
        Me.Chk_Activate_sCAAT.Name = "Chk_Activate_sCAAT"
        Me.Chk_Activate_sCAAT.Location = New System.Drawing.Point(6, 148)
        Me.Chk_Activate_sCAAT.Size = New System.Drawing.Size(190, 22)
        Me.Chk_Activate_sCAAT.Text = "S-CAAT"
        Me.Chk_Activate_sCAAT.Enabled = False
        '
        'Chk_Activate_eCAAT_Pro
        '
        Me.Chk_Activate_eCAAT_Pro.Name = "Chk_Activate_eCAAT_Pro"
        Me.Chk_Activate_eCAAT_Pro.Location = New System.Drawing.Point(200, 4)
        Me.Chk_Activate_eCAAT_Pro.Size = New System.Drawing.Size(195, 22)
        Me.Chk_Activate_eCAAT_Pro.Text = "eCAAT Pro"
        Me.Chk_Activate_eCAAT_Pro.Enabled = False
        '
        'Chk_Activate_TCAAT_Pro
        '
        Me.Chk_Activate_TCAAT_Pro.Name = "Chk_Activate_TCAAT_Pro"
        Me.Chk_Activate_TCAAT_Pro.Location = New System.Drawing.Point(200, 28)
        Me.Chk_Activate_TCAAT_Pro.Size = New System.Drawing.Size(195, 22)
        Me.Chk_Activate_TCAAT_Pro.Text = "T-CAAT Pro"
        Me.Chk_Activate_TCAAT_Pro.Enabled = False
        '
        'Chk_Activate_eCTemplatesPro
        '
        Me.Chk_Activate_eCTemplatesPro.Name = "Chk_Activate_eCTemplatesPro"
        Me.Chk_Activate_eCTemplatesPro.Location = New System.Drawing.Point(200, 52)
        Me.Chk_Activate_eCTemplatesPro.Size = New System.Drawing.Size(195, 22)
        Me.Chk_Activate_eCTemplatesPro.Text = "Auto eCAATPro"
        Me.Chk_Activate_eCTemplatesPro.Enabled = False
        '
        'Chk_Activate_TCTemplatesPro
        '
        Me.Chk_Activate_TCTemplatesPro.Name = "Chk_Activate_TCTemplatesPro"
        Me.Chk_Activate_TCTemplatesPro.Location = New System.Drawing.Point(200, 76)
        Me.Chk_Activate_TCTemplatesPro.Size = New System.Drawing.Size(195, 22)
        Me.Chk_Activate_TCTemplatesPro.Text = "Auto T-CAATPro"
        Me.Chk_Activate_TCTemplatesPro.Enabled = False
        '
        'Chk_Activate_SCTemplate
        '
        Me.Chk_Activate_SCTemplate.Name = "Chk_Activate_SCTemplate"
        Me.Chk_Activate_SCTemplate.Location = New System.Drawing.Point(200, 100)
        Me.Chk_Activate_SCTemplate.Size = New System.Drawing.Size(195, 22)
        Me.Chk_Activate_SCTemplate.Text = "Auto S-CAAT"
        Me.Chk_Activate_SCTemplate.Enabled = False
        '
        'Chk_Activate_GSTCAAT
        '
        Me.Chk_Activate_GSTCAAT.Name = "Chk_Activate_GSTCAAT"
        Me.Chk_Activate_GSTCAAT.Location = New System.Drawing.Point(200, 124)
        Me.Chk_Activate_GSTCAAT.Size = New System.Drawing.Size(195, 22)
        Me.Chk_Activate_GSTCAAT.Text = "GST-CAAT"
        Me.Chk_Activate_GSTCAAT.Enabled = False
        '
        'Btn_Previous_Attached_SerialNumber
        '
        Me.Btn_Previous_Attached_SerialNumber.Name = "Btn_Previous_Attached_SerialNumber"
        Me.Btn_Previous_Attached_SerialNumber.Location = New System.Drawing.Point(10, 338)
        Me.Btn_Previous_Attached_SerialNumber.Size = New System.Drawing.Size(250, 25)
        Me.Btn_Previous_Attached_SerialNumber.Text = "Serial numbers attached to this system"
        Me.Btn_Previous_Attached_SerialNumber.Visible = False
        '
        'CmdGetACtivationCode
        '
        Me.CmdGetACtivationCode.Name = "CmdGetACtivationCode"
        Me.CmdGetACtivationCode.Location = New System.Drawing.Point(10, 370)
        Me.CmdGetACtivationCode.Size = New System.Drawing.Size(250, 25)
        Me.CmdGetACtivationCode.Text = "Generate Activation Code Request File"
        Me.CmdGetACtivationCode.Enabled = False
        '
        'Btn_Offline_Activate
        '
        Me.Btn_Offline_Activate.Name = "Btn_Offline_Activate"
        Me.Btn_Offline_Activate.Location = New System.Drawing.Point(10, 370)
        Me.Btn_Offline_Activate.Size = New System.Drawing.Size(250, 25)
        Me.Btn_Offline_Activate.Text = "Activate offline"
        Me.Btn_Offline_Activate.Visible = False
        '
        'Btn_Next
        '
        Me.Btn_Next.Name = "Btn_Next"
        Me.Btn_Next.Location = New System.Drawing.Point(315, 385)
        Me.Btn_Next.Size = New System.Drawing.Size(90, 25)
        Me.Btn_Next.Text = "Next >"
        Me.Btn_Next.Enabled = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Location = New System.Drawing.Point(436, 34)
        Me.GroupBox4.Size = New System.Drawing.Size(252, 420)
        Me.GroupBox4.Text = "Demo license"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(8, 18)
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(236, 150)
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.RowCount = 6
        '
        'Label9
        '
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Name :"
        Me.Label9.AutoSize = True
        '
        'txt_DemoClientName
        '
        Me.txt_DemoClientName.Name = "txt_DemoClientName"
        Me.txt_DemoClientName.Width = 225
        '
        'Label10
        '
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Demo serial number :"
        Me.Label10.AutoSize = True
        '
        'txt_DemoSerialNumber
        '
        Me.txt_DemoSerialNumber.Name = "txt_DemoSerialNumber"
        Me.txt_DemoSerialNumber.Width = 225
        Me.txt_DemoSerialNumber.MaxLength = 19
        '
        'Label11
        '
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Registered email id :"
        Me.Label11.AutoSize = True
        '
        'txt_Demo_EmailID
        '
        Me.txt_Demo_EmailID.Name = "txt_Demo_EmailID"
        Me.txt_Demo_EmailID.Width = 225
        '
        'GroupBox6
        '
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Location = New System.Drawing.Point(8, 170)
        Me.GroupBox6.Size = New System.Drawing.Size(236, 40)
        '
        'Btn_DemoVerify_SerialNumber
        '
        Me.Btn_DemoVerify_SerialNumber.Name = "Btn_DemoVerify_SerialNumber"
        Me.Btn_DemoVerify_SerialNumber.Location = New System.Drawing.Point(6, 10)
        Me.Btn_DemoVerify_SerialNumber.Size = New System.Drawing.Size(120, 25)
        Me.Btn_DemoVerify_SerialNumber.Text = "Verify"
        '
        'GroupBox5
        '
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Location = New System.Drawing.Point(8, 214)
        Me.GroupBox5.Size = New System.Drawing.Size(236, 160)
        Me.GroupBox5.Text = "Modules"
        '
        'Chk_Demo_eCAAT
        '
        Me.Chk_Demo_eCAAT.Name = "Chk_Demo_eCAAT"
        Me.Chk_Demo_eCAAT.Location = New System.Drawing.Point(8, 18)
        Me.Chk_Demo_eCAAT.Size = New System.Drawing.Size(220, 22)
        Me.Chk_Demo_eCAAT.Text = "eCAAT"
        '
        'Chk_Demo_TCAAT
        '
        Me.Chk_Demo_TCAAT.Name = "Chk_Demo_TCAAT"
        Me.Chk_Demo_TCAAT.Location = New System.Drawing.Point(8, 40)
        Me.Chk_Demo_TCAAT.Size = New System.Drawing.Size(220, 22)
        Me.Chk_Demo_TCAAT.Text = "T-CAAT"
        '
        'Chk_Demo_eC_Template
        '
        Me.Chk_Demo_eC_Template.Name = "Chk_Demo_eC_Template"
        Me.Chk_Demo_eC_Template.Location = New System.Drawing.Point(8, 62)
        Me.Chk_Demo_eC_Template.Size = New System.Drawing.Size(220, 22)
        Me.Chk_Demo_eC_Template.Text = "eC-Templates"
        '
        'Chk_Demo_eCAAT_BI
        '
        Me.Chk_Demo_eCAAT_BI.Name = "Chk_Demo_eCAAT_BI"
        Me.Chk_Demo_eCAAT_BI.Location = New System.Drawing.Point(8, 84)
        Me.Chk_Demo_eCAAT_BI.Size = New System.Drawing.Size(220, 22)
        Me.Chk_Demo_eCAAT_BI.Text = "eCAAT BI"
        '
        'Chk_Demo_eCAAT_TS
        '
        Me.Chk_Demo_eCAAT_TS.Name = "Chk_Demo_eCAAT_TS"
        Me.Chk_Demo_eCAAT_TS.Location = New System.Drawing.Point(8, 106)
        Me.Chk_Demo_eCAAT_TS.Size = New System.Drawing.Size(220, 22)
        Me.Chk_Demo_eCAAT_TS.Text = "eCAAT TS"
        '
        'Chk_Demo_TC_Template
        '
        Me.Chk_Demo_TC_Template.Name = "Chk_Demo_TC_Template"
        Me.Chk_Demo_TC_Template.Location = New System.Drawing.Point(8, 128)
        Me.Chk_Demo_TC_Template.Size = New System.Drawing.Size(220, 22)
        Me.Chk_Demo_TC_Template.Text = "TC-Template"
        '
        'Btn_Act_Demo_Lic
        '
        Me.Btn_Act_Demo_Lic.Name = "Btn_Act_Demo_Lic"
        Me.Btn_Act_Demo_Lic.Location = New System.Drawing.Point(8, 385)
        Me.Btn_Act_Demo_Lic.Size = New System.Drawing.Size(150, 25)
        Me.Btn_Act_Demo_Lic.Text = "Activate demo license"
        '
        'GroupBox1
        '
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Size = New System.Drawing.Size(680, 250)
        Me.GroupBox1.Text = "Activation code"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 20)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(660, 120)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.RowCount = 4
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Activation serial :"
        Me.Label1.AutoSize = True
        '
        'txtGetActSerialNo
        '
        Me.txtGetActSerialNo.Name = "txtGetActSerialNo"
        Me.txtGetActSerialNo.Width = 200
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Licence period :"
        Me.Label2.AutoSize = True
        '
        'CboDays
        '
        Me.CboDays.Name = "CboDays"
        Me.CboDays.Width = 200
        '
        'Label3
        '
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Foot print :"
        Me.Label3.AutoSize = True
        '
        'txtGeneratedKey
        '
        Me.txtGeneratedKey.Name = "txtGeneratedKey"
        Me.txtGeneratedKey.Width = 420
        '
        'Label4
        '
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Status :"
        Me.Label4.AutoSize = True
        '
        'lblApplicationStatus
        '
        Me.lblApplicationStatus.Name = "lblApplicationStatus"
        Me.lblApplicationStatus.AutoSize = True
        '
        'btnTestKey
        '
        Me.btnTestKey.Name = "btnTestKey"
        Me.btnTestKey.Location = New System.Drawing.Point(10, 150)
        Me.btnTestKey.Size = New System.Drawing.Size(120, 25)
        Me.btnTestKey.Text = "Activate"
        '
        'lblVKStatus
        '
        Me.lblVKStatus.Name = "lblVKStatus"
        Me.lblVKStatus.Location = New System.Drawing.Point(140, 155)
        Me.lblVKStatus.Size = New System.Drawing.Size(530, 20)
        '
        'Panel_NotifyMe
        '
        Me.Panel_NotifyMe.Name = "Panel_NotifyMe"
        Me.Panel_NotifyMe.Location = New System.Drawing.Point(10, 185)
        Me.Panel_NotifyMe.Size = New System.Drawing.Size(660, 30)
        '
        'Label5
        '
        Me.Label5.Name = "Label5"
        Me.Label5.Location = New System.Drawing.Point(0, 6)
        Me.Label5.Size = New System.Drawing.Size(300, 20)
        Me.Label5.Text = "Remind me before licence expiry (days) :"
        '
        'gLic_NotifyUpDown
        '
        Me.gLic_NotifyUpDown.Name = "gLic_NotifyUpDown"
        Me.gLic_NotifyUpDown.Location = New System.Drawing.Point(305, 3)
        Me.gLic_NotifyUpDown.Size = New System.Drawing.Size(60, 20)
        Me.gLic_NotifyUpDown.Value = 7
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Location = New System.Drawing.Point(8, 265)
        Me.RichTextBox1.Size = New System.Drawing.Size(680, 120)
        Me.RichTextBox1.ReadOnly = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Location = New System.Drawing.Point(8, 390)
        Me.GroupBox7.Size = New System.Drawing.Size(680, 60)
        Me.GroupBox7.Visible = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(4, 14)
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(670, 40)
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel2.RowCount = 1
        '
        'Label13
        '
        Me.Label13.Name = "Label13"
        Me.Label13.AutoSize = True
        '
        'ComboBox1
        '
        Me.ComboBox1.Name = "ComboBox1"
        '
        'Label14
        '
        Me.Label14.Name = "Label14"
        Me.Label14.AutoSize = True
        '
        'TextBox4
        '
        Me.TextBox4.Name = "TextBox4"
        '
        'Button5
        '
        Me.Button5.Name = "Button5"
        '
        'Button6
        '
        Me.Button6.Name = "Button6"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(0, 0)
        Me.TableLayoutPanel3.Visible = False
        '
        'Label12
        '
        Me.Label12.Name = "Label12"
        '
        'Grp_Registration
        '
        Me.Grp_Registration.Name = "Grp_Registration"
        Me.Grp_Registration.Location = New System.Drawing.Point(8, 8)
        Me.Grp_Registration.Size = New System.Drawing.Size(680, 440)
        Me.Grp_Registration.Text = "Registration"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(10, 20)
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(660, 40)
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.RowCount = 1
        '
        'Rb_New_Registration
        '
        Me.Rb_New_Registration.Name = "Rb_New_Registration"
        Me.Rb_New_Registration.Text = "New registration"
        Me.Rb_New_Registration.AutoSize = True
        '
        'Rb_Existing_Registration
        '
        Me.Rb_Existing_Registration.Name = "Rb_Existing_Registration"
        Me.Rb_Existing_Registration.Text = "Existing registration"
        Me.Rb_Existing_Registration.AutoSize = True
        '
        'Grp_Reg
        '
        Me.Grp_Reg.Name = "Grp_Reg"
        Me.Grp_Reg.Location = New System.Drawing.Point(10, 64)
        Me.Grp_Reg.Size = New System.Drawing.Size(660, 250)
        '
        'lbl_Email_ID
        '
        Me.lbl_Email_ID.Name = "lbl_Email_ID"
        Me.lbl_Email_ID.Location = New System.Drawing.Point(12, 26)
        Me.lbl_Email_ID.Size = New System.Drawing.Size(200, 20)
        Me.lbl_Email_ID.Text = "Enter Email ID :"
        '
        'Txt_EmailID
        '
        Me.Txt_EmailID.Name = "Txt_EmailID"
        Me.Txt_EmailID.Location = New System.Drawing.Point(220, 23)
        Me.Txt_EmailID.Size = New System.Drawing.Size(300, 20)
        '
        'Lbl_Password
        '
        Me.Lbl_Password.Name = "Lbl_Password"
        Me.Lbl_Password.Location = New System.Drawing.Point(12, 56)
        Me.Lbl_Password.Size = New System.Drawing.Size(200, 20)
        Me.Lbl_Password.Text = "Enter Password :"
        '
        'Txt_Password
        '
        Me.Txt_Password.Name = "Txt_Password"
        Me.Txt_Password.Location = New System.Drawing.Point(220, 53)
        Me.Txt_Password.Size = New System.Drawing.Size(300, 20)
        Me.Txt_Password.UseSystemPasswordChar = True
        '
        'Lbl_Reenter_Pwd
        '
        Me.Lbl_Reenter_Pwd.Name = "Lbl_Reenter_Pwd"
        Me.Lbl_Reenter_Pwd.Location = New System.Drawing.Point(12, 86)
        Me.Lbl_Reenter_Pwd.Size = New System.Drawing.Size(200, 20)
        Me.Lbl_Reenter_Pwd.Text = "Re-enter Password :"
        '
        'txt_Reenter_Reg_Password
        '
        Me.txt_Reenter_Reg_Password.Name = "txt_Reenter_Reg_Password"
        Me.txt_Reenter_Reg_Password.Location = New System.Drawing.Point(220, 83)
        Me.txt_Reenter_Reg_Password.Size = New System.Drawing.Size(300, 20)
        Me.txt_Reenter_Reg_Password.UseSystemPasswordChar = True
        '
        'Chk_Show_Hide_password
        '
        Me.Chk_Show_Hide_password.Name = "Chk_Show_Hide_password"
        Me.Chk_Show_Hide_password.Location = New System.Drawing.Point(220, 110)
        Me.Chk_Show_Hide_password.Size = New System.Drawing.Size(200, 22)
        Me.Chk_Show_Hide_password.Text = "Show password"
        '
        'Btn_Forgot_Password
        '
        Me.Btn_Forgot_Password.Name = "Btn_Forgot_Password"
        Me.Btn_Forgot_Password.Location = New System.Drawing.Point(430, 113)
        Me.Btn_Forgot_Password.Size = New System.Drawing.Size(120, 20)
        Me.Btn_Forgot_Password.Text = "Forgot password?"
        Me.Btn_Forgot_Password.Visible = False
        '
        'Chk_Add_softwares_to_excel
        '
        Me.Chk_Add_softwares_to_excel.Name = "Chk_Add_softwares_to_excel"
        Me.Chk_Add_softwares_to_excel.Location = New System.Drawing.Point(12, 150)
        Me.Chk_Add_softwares_to_excel.Size = New System.Drawing.Size(400, 22)
        Me.Chk_Add_softwares_to_excel.Text = "Add WinCAAT software to MS Excel"
        Me.Chk_Add_softwares_to_excel.Checked = True
        '
        'Chk_Open_Excel
        '
        Me.Chk_Open_Excel.Name = "Chk_Open_Excel"
        Me.Chk_Open_Excel.Location = New System.Drawing.Point(12, 176)
        Me.Chk_Open_Excel.Size = New System.Drawing.Size(400, 22)
        Me.Chk_Open_Excel.Text = "Open MS Excel after activation"
        Me.Chk_Open_Excel.Checked = True
        '
        'Btn_Activate
        '
        Me.Btn_Activate.Name = "Btn_Activate"
        Me.Btn_Activate.Location = New System.Drawing.Point(480, 330)
        Me.Btn_Activate.Size = New System.Drawing.Size(180, 28)
        Me.Btn_Activate.Text = "Register && Activate"
        '
        'Containers
        '
        Me.TabControl1.TabPages.Add(Me.TabPage_Welcome)
        Me.TabControl1.TabPages.Add(Me.TabPage_ActivateSurrenderLicense)
        Me.TabControl1.TabPages.Add(Me.TabPage_GetActivation)
        Me.TabControl1.TabPages.Add(Me.TabPage_Registration)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.TabControl1)
        Me.Panel4.Controls.Add(Me.CmdCancel)
        Me.TabPage_Welcome.Controls.Add(Me.WebBrowser1)
        Me.TabPage_Welcome.Controls.Add(Me.Panel1)
        Me.Panel1.Controls.Add(Me.CmdACtivation)
        Me.Panel1.Controls.Add(Me.btnApplicationStatus)
        Me.TabPage_ActivateSurrenderLicense.Controls.Add(Me.Panel2)
        Me.Panel2.Controls.Add(Me.Radio_Online)
        Me.Panel2.Controls.Add(Me.Radio_Offline)
        Me.TabPage_ActivateSurrenderLicense.Controls.Add(Me.GroupBox3)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.txtGKClientName)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Txt_16DigitSerialNumber)
        Me.GroupBox3.Controls.Add(Me.Cbo_Multiple_License_list)
        Me.GroupBox3.Controls.Add(Me.Btn_Verify_SerialNumber)
        Me.GroupBox3.Controls.Add(Me.txt_Verified_SerialNumber)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Panel3)
        Me.Panel3.Controls.Add(Me.Chk_Activate_eCAAT)
        Me.Panel3.Controls.Add(Me.Chk_Activate_TCAAT)
        Me.Panel3.Controls.Add(Me.Chk_Activate_eCTemplates)
        Me.Panel3.Controls.Add(Me.Chk_Activate_eCAAT_BI)
        Me.Panel3.Controls.Add(Me.Chk_Activate_eCAAT_TS)
        Me.Panel3.Controls.Add(Me.Chk_Activate_TCTemplates)
        Me.Panel3.Controls.Add(Me.Chk_Activate_sCAAT)
        Me.Panel3.Controls.Add(Me.Chk_Activate_eCAAT_Pro)
        Me.Panel3.Controls.Add(Me.Chk_Activate_TCAAT_Pro)
        Me.Panel3.Controls.Add(Me.Chk_Activate_eCTemplatesPro)
        Me.Panel3.Controls.Add(Me.Chk_Activate_TCTemplatesPro)
        Me.Panel3.Controls.Add(Me.Chk_Activate_SCTemplate)
        Me.Panel3.Controls.Add(Me.Chk_Activate_GSTCAAT)
        Me.GroupBox3.Controls.Add(Me.Btn_Previous_Attached_SerialNumber)
        Me.GroupBox3.Controls.Add(Me.CmdGetACtivationCode)
        Me.GroupBox3.Controls.Add(Me.Btn_Offline_Activate)
        Me.GroupBox3.Controls.Add(Me.Btn_Next)
        Me.TabPage_ActivateSurrenderLicense.Controls.Add(Me.GroupBox4)
        Me.GroupBox4.Controls.Add(Me.TableLayoutPanel4)
        Me.TableLayoutPanel4.Controls.Add(Me.Label9)
        Me.TableLayoutPanel4.Controls.Add(Me.txt_DemoClientName)
        Me.TableLayoutPanel4.Controls.Add(Me.Label10)
        Me.TableLayoutPanel4.Controls.Add(Me.txt_DemoSerialNumber)
        Me.TableLayoutPanel4.Controls.Add(Me.Label11)
        Me.TableLayoutPanel4.Controls.Add(Me.txt_Demo_EmailID)
        Me.GroupBox4.Controls.Add(Me.GroupBox6)
        Me.GroupBox6.Controls.Add(Me.Btn_DemoVerify_SerialNumber)
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox5.Controls.Add(Me.Chk_Demo_eCAAT)
        Me.GroupBox5.Controls.Add(Me.Chk_Demo_TCAAT)
        Me.GroupBox5.Controls.Add(Me.Chk_Demo_eC_Template)
        Me.GroupBox5.Controls.Add(Me.Chk_Demo_eCAAT_BI)
        Me.GroupBox5.Controls.Add(Me.Chk_Demo_eCAAT_TS)
        Me.GroupBox5.Controls.Add(Me.Chk_Demo_TC_Template)
        Me.GroupBox4.Controls.Add(Me.Btn_Act_Demo_Lic)
        Me.TabPage_GetActivation.Controls.Add(Me.GroupBox1)
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtGetActSerialNo)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2)
        Me.TableLayoutPanel1.Controls.Add(Me.CboDays)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtGeneratedKey)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblApplicationStatus)
        Me.GroupBox1.Controls.Add(Me.btnTestKey)
        Me.GroupBox1.Controls.Add(Me.lblVKStatus)
        Me.GroupBox1.Controls.Add(Me.Panel_NotifyMe)
        Me.Panel_NotifyMe.Controls.Add(Me.Label5)
        Me.Panel_NotifyMe.Controls.Add(Me.gLic_NotifyUpDown)
        Me.TabPage_GetActivation.Controls.Add(Me.RichTextBox1)
        Me.TabPage_GetActivation.Controls.Add(Me.GroupBox7)
        Me.GroupBox7.Controls.Add(Me.TableLayoutPanel2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label13)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBox1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label14)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox4)
        Me.TableLayoutPanel2.Controls.Add(Me.Button5)
        Me.TableLayoutPanel2.Controls.Add(Me.Button6)
        Me.TabPage_GetActivation.Controls.Add(Me.TableLayoutPanel3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label12)
        Me.TabPage_Registration.Controls.Add(Me.Grp_Registration)
        Me.Grp_Registration.Controls.Add(Me.TableLayoutPanel5)
        Me.TableLayoutPanel5.Controls.Add(Me.Rb_New_Registration)
        Me.TableLayoutPanel5.Controls.Add(Me.Rb_Existing_Registration)
        Me.Grp_Registration.Controls.Add(Me.Grp_Reg)
        Me.Grp_Reg.Controls.Add(Me.lbl_Email_ID)
        Me.Grp_Reg.Controls.Add(Me.Txt_EmailID)
        Me.Grp_Reg.Controls.Add(Me.Lbl_Password)
        Me.Grp_Reg.Controls.Add(Me.Txt_Password)
        Me.Grp_Reg.Controls.Add(Me.Lbl_Reenter_Pwd)
        Me.Grp_Reg.Controls.Add(Me.txt_Reenter_Reg_Password)
        Me.Grp_Reg.Controls.Add(Me.Chk_Show_Hide_password)
        Me.Grp_Reg.Controls.Add(Me.Btn_Forgot_Password)
        Me.Grp_Reg.Controls.Add(Me.Chk_Add_softwares_to_excel)
        Me.Grp_Reg.Controls.Add(Me.Chk_Open_Excel)
        Me.Grp_Registration.Controls.Add(Me.Btn_Activate)
        '
        'frmactivation
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 560)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmactivation"
        Me.Text = "Activation"
        Me.HelpButton = True
        Me.Radio_Online.Checked = True
        Me.Rb_New_Registration.Checked = True
        Me.TabControl1.SelectedIndex = 0
        Me.ResumeLayout(False)
    End Sub

End Class
End Namespace
