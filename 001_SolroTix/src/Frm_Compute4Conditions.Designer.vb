Partial Class Frm_Compute4Conditions
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Compute4Conditions))
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Cbo_Operator8 = New System.Windows.Forms.ComboBox()
        Me.Rb_Auto = New System.Windows.Forms.RadioButton()
        Me.Cbo_Operator7 = New System.Windows.Forms.ComboBox()
        Me.Cbo_Operator6 = New System.Windows.Forms.ComboBox()
        Me.Cbo_Operator5 = New System.Windows.Forms.ComboBox()
        Me.Cbo_Operator4 = New System.Windows.Forms.ComboBox()
        Me.Cbo_Operator3 = New System.Windows.Forms.ComboBox()
        Me.Cbo_Operator2 = New System.Windows.Forms.ComboBox()
        Me.Grp_Value8 = New System.Windows.Forms.GroupBox()
        Me.Cbo_BW_Value8 = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.CboValue8 = New System.Windows.Forms.ComboBox()
        Me.Grp_Value7 = New System.Windows.Forms.GroupBox()
        Me.Cbo_BW_Value7 = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.CboValue7 = New System.Windows.Forms.ComboBox()
        Me.Grp_Value6 = New System.Windows.Forms.GroupBox()
        Me.Cbo_BW_Value6 = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CboValue6 = New System.Windows.Forms.ComboBox()
        Me.Grp_Value5 = New System.Windows.Forms.GroupBox()
        Me.Cbo_BW_Value5 = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CboValue5 = New System.Windows.Forms.ComboBox()
        Me.Grp_Value4 = New System.Windows.Forms.GroupBox()
        Me.Cbo_BW_Value4 = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CboValue4 = New System.Windows.Forms.ComboBox()
        Me.Grp_Value3 = New System.Windows.Forms.GroupBox()
        Me.Cbo_BW_Value3 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CboValue3 = New System.Windows.Forms.ComboBox()
        Me.Grp_Value2 = New System.Windows.Forms.GroupBox()
        Me.Cbo_BW_Value2 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CboValue2 = New System.Windows.Forms.ComboBox()
        Me.Cbo_Operator1 = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Grp_Value1 = New System.Windows.Forms.GroupBox()
        Me.Cbo_BW_Value1 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CboValue1 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Txt_Remark2 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CboFilter6 = New System.Windows.Forms.ComboBox()
        Me.Txt_Remark6 = New System.Windows.Forms.TextBox()
        Me.Txt_Remark8 = New System.Windows.Forms.TextBox()
        Me.CboField6 = New System.Windows.Forms.ComboBox()
        Me.CboFilter2 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CboField3 = New System.Windows.Forms.ComboBox()
        Me.CboField2 = New System.Windows.Forms.ComboBox()
        Me.CboFilter3 = New System.Windows.Forms.ComboBox()
        Me.Txt_Remark1 = New System.Windows.Forms.TextBox()
        Me.CboField7 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Txt_Remark5 = New System.Windows.Forms.TextBox()
        Me.CboFilter7 = New System.Windows.Forms.ComboBox()
        Me.CboFilter8 = New System.Windows.Forms.ComboBox()
        Me.Txt_Remark4 = New System.Windows.Forms.TextBox()
        Me.CboField8 = New System.Windows.Forms.ComboBox()
        Me.CboFilter4 = New System.Windows.Forms.ComboBox()
        Me.Txt_Remark3 = New System.Windows.Forms.TextBox()
        Me.CboField1 = New System.Windows.Forms.ComboBox()
        Me.CboFilter5 = New System.Windows.Forms.ComboBox()
        Me.CboField4 = New System.Windows.Forms.ComboBox()
        Me.Txt_Remark7 = New System.Windows.Forms.TextBox()
        Me.CboFilter1 = New System.Windows.Forms.ComboBox()
        Me.CboField5 = New System.Windows.Forms.ComboBox()
        Me.Cbo_AllFlds = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Rb_Valid = New System.Windows.Forms.RadioButton()
        Me.Rb_Invalid = New System.Windows.Forms.RadioButton()
        Me.Rb_Both = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Rb_Compare = New System.Windows.Forms.RadioButton()
        Me.Rb_Match = New System.Windows.Forms.RadioButton()
        Me.GroupBox6.SuspendLayout()
        Me.Grp_Value8.SuspendLayout()
        Me.Grp_Value7.SuspendLayout()
        Me.Grp_Value6.SuspendLayout()
        Me.Grp_Value5.SuspendLayout()
        Me.Grp_Value4.SuspendLayout()
        Me.Grp_Value3.SuspendLayout()
        Me.Grp_Value2.SuspendLayout()
        Me.Grp_Value1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(84, 405)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 60
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(3, 405)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Help.TabIndex = 56
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(527, 405)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.Btn_OK.TabIndex = 55
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(608, 405)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 54
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Cbo_Operator8)
        Me.GroupBox6.Controls.Add(Me.Rb_Auto)
        Me.GroupBox6.Controls.Add(Me.Cbo_Operator7)
        Me.GroupBox6.Controls.Add(Me.Cbo_Operator6)
        Me.GroupBox6.Controls.Add(Me.Cbo_Operator5)
        Me.GroupBox6.Controls.Add(Me.Cbo_Operator4)
        Me.GroupBox6.Controls.Add(Me.Cbo_Operator3)
        Me.GroupBox6.Controls.Add(Me.Cbo_Operator2)
        Me.GroupBox6.Controls.Add(Me.Grp_Value8)
        Me.GroupBox6.Controls.Add(Me.Grp_Value7)
        Me.GroupBox6.Controls.Add(Me.Grp_Value6)
        Me.GroupBox6.Controls.Add(Me.Grp_Value5)
        Me.GroupBox6.Controls.Add(Me.Grp_Value4)
        Me.GroupBox6.Controls.Add(Me.Grp_Value3)
        Me.GroupBox6.Controls.Add(Me.Grp_Value2)
        Me.GroupBox6.Controls.Add(Me.Cbo_Operator1)
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Controls.Add(Me.Grp_Value1)
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Controls.Add(Me.Txt_Remark2)
        Me.GroupBox6.Controls.Add(Me.Label1)
        Me.GroupBox6.Controls.Add(Me.CboFilter6)
        Me.GroupBox6.Controls.Add(Me.Txt_Remark6)
        Me.GroupBox6.Controls.Add(Me.Txt_Remark8)
        Me.GroupBox6.Controls.Add(Me.CboField6)
        Me.GroupBox6.Controls.Add(Me.CboFilter2)
        Me.GroupBox6.Controls.Add(Me.Label3)
        Me.GroupBox6.Controls.Add(Me.CboField3)
        Me.GroupBox6.Controls.Add(Me.CboField2)
        Me.GroupBox6.Controls.Add(Me.CboFilter3)
        Me.GroupBox6.Controls.Add(Me.Txt_Remark1)
        Me.GroupBox6.Controls.Add(Me.CboField7)
        Me.GroupBox6.Controls.Add(Me.Label4)
        Me.GroupBox6.Controls.Add(Me.Txt_Remark5)
        Me.GroupBox6.Controls.Add(Me.CboFilter7)
        Me.GroupBox6.Controls.Add(Me.CboFilter8)
        Me.GroupBox6.Controls.Add(Me.Txt_Remark4)
        Me.GroupBox6.Controls.Add(Me.CboField8)
        Me.GroupBox6.Controls.Add(Me.CboFilter4)
        Me.GroupBox6.Controls.Add(Me.Txt_Remark3)
        Me.GroupBox6.Controls.Add(Me.CboField1)
        Me.GroupBox6.Controls.Add(Me.CboFilter5)
        Me.GroupBox6.Controls.Add(Me.CboField4)
        Me.GroupBox6.Controls.Add(Me.Txt_Remark7)
        Me.GroupBox6.Controls.Add(Me.CboFilter1)
        Me.GroupBox6.Controls.Add(Me.CboField5)
        Me.GroupBox6.Location = New System.Drawing.Point(2, 6)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(680, 345)
        Me.GroupBox6.TabIndex = 47
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Tag = ""
        Me.GroupBox6.Text = "Compute4Conditions :"
        '
        'Cbo_Operator8
        '
        Me.Cbo_Operator8.Enabled = False
        Me.Cbo_Operator8.FormattingEnabled = True
        Me.Cbo_Operator8.Items.AddRange(New Object() {"=", "+", "-", "*", "/"})
        Me.Cbo_Operator8.Location = New System.Drawing.Point(523, 312)
        Me.Cbo_Operator8.Name = "Cbo_Operator8"
        Me.Cbo_Operator8.Size = New System.Drawing.Size(62, 21)
        Me.Cbo_Operator8.TabIndex = 74
        '
        'Rb_Auto
        '
        Me.Rb_Auto.AutoSize = True
        Me.Rb_Auto.Location = New System.Drawing.Point(438, 16)
        Me.Rb_Auto.Name = "Rb_Auto"
        Me.Rb_Auto.Size = New System.Drawing.Size(47, 17)
        Me.Rb_Auto.TabIndex = 1
        Me.Rb_Auto.Text = "Auto"
        Me.Rb_Auto.UseVisualStyleBackColor = True
        Me.Rb_Auto.Visible = False
        '
        'Cbo_Operator7
        '
        Me.Cbo_Operator7.Enabled = False
        Me.Cbo_Operator7.FormattingEnabled = True
        Me.Cbo_Operator7.Items.AddRange(New Object() {"=", "+", "-", "*", "/"})
        Me.Cbo_Operator7.Location = New System.Drawing.Point(523, 271)
        Me.Cbo_Operator7.Name = "Cbo_Operator7"
        Me.Cbo_Operator7.Size = New System.Drawing.Size(62, 21)
        Me.Cbo_Operator7.TabIndex = 73
        '
        'Cbo_Operator6
        '
        Me.Cbo_Operator6.Enabled = False
        Me.Cbo_Operator6.FormattingEnabled = True
        Me.Cbo_Operator6.Items.AddRange(New Object() {"=", "+", "-", "*", "/"})
        Me.Cbo_Operator6.Location = New System.Drawing.Point(523, 232)
        Me.Cbo_Operator6.Name = "Cbo_Operator6"
        Me.Cbo_Operator6.Size = New System.Drawing.Size(62, 21)
        Me.Cbo_Operator6.TabIndex = 72
        '
        'Cbo_Operator5
        '
        Me.Cbo_Operator5.Enabled = False
        Me.Cbo_Operator5.FormattingEnabled = True
        Me.Cbo_Operator5.Items.AddRange(New Object() {"=", "+", "-", "*", "/"})
        Me.Cbo_Operator5.Location = New System.Drawing.Point(523, 193)
        Me.Cbo_Operator5.Name = "Cbo_Operator5"
        Me.Cbo_Operator5.Size = New System.Drawing.Size(62, 21)
        Me.Cbo_Operator5.TabIndex = 71
        '
        'Cbo_Operator4
        '
        Me.Cbo_Operator4.Enabled = False
        Me.Cbo_Operator4.FormattingEnabled = True
        Me.Cbo_Operator4.Items.AddRange(New Object() {"=", "+", "-", "*", "/"})
        Me.Cbo_Operator4.Location = New System.Drawing.Point(523, 154)
        Me.Cbo_Operator4.Name = "Cbo_Operator4"
        Me.Cbo_Operator4.Size = New System.Drawing.Size(62, 21)
        Me.Cbo_Operator4.TabIndex = 70
        '
        'Cbo_Operator3
        '
        Me.Cbo_Operator3.Enabled = False
        Me.Cbo_Operator3.FormattingEnabled = True
        Me.Cbo_Operator3.Items.AddRange(New Object() {"=", "+", "-", "*", "/"})
        Me.Cbo_Operator3.Location = New System.Drawing.Point(523, 114)
        Me.Cbo_Operator3.Name = "Cbo_Operator3"
        Me.Cbo_Operator3.Size = New System.Drawing.Size(62, 21)
        Me.Cbo_Operator3.TabIndex = 69
        '
        'Cbo_Operator2
        '
        Me.Cbo_Operator2.Enabled = False
        Me.Cbo_Operator2.FormattingEnabled = True
        Me.Cbo_Operator2.Items.AddRange(New Object() {"=", "+", "-", "*", "/"})
        Me.Cbo_Operator2.Location = New System.Drawing.Point(523, 77)
        Me.Cbo_Operator2.Name = "Cbo_Operator2"
        Me.Cbo_Operator2.Size = New System.Drawing.Size(62, 21)
        Me.Cbo_Operator2.TabIndex = 68
        '
        'Grp_Value8
        '
        Me.Grp_Value8.Controls.Add(Me.Cbo_BW_Value8)
        Me.Grp_Value8.Controls.Add(Me.Label15)
        Me.Grp_Value8.Controls.Add(Me.CboValue8)
        Me.Grp_Value8.Location = New System.Drawing.Point(262, 302)
        Me.Grp_Value8.Name = "Grp_Value8"
        Me.Grp_Value8.Size = New System.Drawing.Size(245, 33)
        Me.Grp_Value8.TabIndex = 67
        Me.Grp_Value8.TabStop = False
        '
        'Cbo_BW_Value8
        '
        Me.Cbo_BW_Value8.Enabled = False
        Me.Cbo_BW_Value8.FormattingEnabled = True
        Me.Cbo_BW_Value8.Location = New System.Drawing.Point(138, 9)
        Me.Cbo_BW_Value8.Name = "Cbo_BW_Value8"
        Me.Cbo_BW_Value8.Size = New System.Drawing.Size(101, 21)
        Me.Cbo_BW_Value8.TabIndex = 9
        Me.Cbo_BW_Value8.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(112, 12)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(20, 13)
        Me.Label15.TabIndex = 8
        Me.Label15.Text = "To"
        Me.Label15.Visible = False
        '
        'CboValue8
        '
        Me.CboValue8.Enabled = False
        Me.CboValue8.FormattingEnabled = True
        Me.CboValue8.Location = New System.Drawing.Point(4, 9)
        Me.CboValue8.Name = "CboValue8"
        Me.CboValue8.Size = New System.Drawing.Size(101, 21)
        Me.CboValue8.TabIndex = 42
        '
        'Grp_Value7
        '
        Me.Grp_Value7.Controls.Add(Me.Cbo_BW_Value7)
        Me.Grp_Value7.Controls.Add(Me.Label14)
        Me.Grp_Value7.Controls.Add(Me.CboValue7)
        Me.Grp_Value7.Location = New System.Drawing.Point(262, 262)
        Me.Grp_Value7.Name = "Grp_Value7"
        Me.Grp_Value7.Size = New System.Drawing.Size(245, 33)
        Me.Grp_Value7.TabIndex = 66
        Me.Grp_Value7.TabStop = False
        '
        'Cbo_BW_Value7
        '
        Me.Cbo_BW_Value7.Enabled = False
        Me.Cbo_BW_Value7.FormattingEnabled = True
        Me.Cbo_BW_Value7.Location = New System.Drawing.Point(138, 9)
        Me.Cbo_BW_Value7.Name = "Cbo_BW_Value7"
        Me.Cbo_BW_Value7.Size = New System.Drawing.Size(101, 21)
        Me.Cbo_BW_Value7.TabIndex = 9
        Me.Cbo_BW_Value7.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(112, 11)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(20, 13)
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "To"
        Me.Label14.Visible = False
        '
        'CboValue7
        '
        Me.CboValue7.Enabled = False
        Me.CboValue7.FormattingEnabled = True
        Me.CboValue7.Location = New System.Drawing.Point(4, 9)
        Me.CboValue7.Name = "CboValue7"
        Me.CboValue7.Size = New System.Drawing.Size(101, 21)
        Me.CboValue7.TabIndex = 37
        '
        'Grp_Value6
        '
        Me.Grp_Value6.Controls.Add(Me.Cbo_BW_Value6)
        Me.Grp_Value6.Controls.Add(Me.Label13)
        Me.Grp_Value6.Controls.Add(Me.CboValue6)
        Me.Grp_Value6.Location = New System.Drawing.Point(262, 223)
        Me.Grp_Value6.Name = "Grp_Value6"
        Me.Grp_Value6.Size = New System.Drawing.Size(245, 33)
        Me.Grp_Value6.TabIndex = 65
        Me.Grp_Value6.TabStop = False
        '
        'Cbo_BW_Value6
        '
        Me.Cbo_BW_Value6.Enabled = False
        Me.Cbo_BW_Value6.FormattingEnabled = True
        Me.Cbo_BW_Value6.Location = New System.Drawing.Point(138, 9)
        Me.Cbo_BW_Value6.Name = "Cbo_BW_Value6"
        Me.Cbo_BW_Value6.Size = New System.Drawing.Size(101, 21)
        Me.Cbo_BW_Value6.TabIndex = 9
        Me.Cbo_BW_Value6.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(112, 12)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(20, 13)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "To"
        Me.Label13.Visible = False
        '
        'CboValue6
        '
        Me.CboValue6.Enabled = False
        Me.CboValue6.FormattingEnabled = True
        Me.CboValue6.Location = New System.Drawing.Point(4, 9)
        Me.CboValue6.Name = "CboValue6"
        Me.CboValue6.Size = New System.Drawing.Size(101, 21)
        Me.CboValue6.TabIndex = 32
        '
        'Grp_Value5
        '
        Me.Grp_Value5.Controls.Add(Me.Cbo_BW_Value5)
        Me.Grp_Value5.Controls.Add(Me.Label12)
        Me.Grp_Value5.Controls.Add(Me.CboValue5)
        Me.Grp_Value5.Location = New System.Drawing.Point(262, 184)
        Me.Grp_Value5.Name = "Grp_Value5"
        Me.Grp_Value5.Size = New System.Drawing.Size(245, 33)
        Me.Grp_Value5.TabIndex = 64
        Me.Grp_Value5.TabStop = False
        '
        'Cbo_BW_Value5
        '
        Me.Cbo_BW_Value5.Enabled = False
        Me.Cbo_BW_Value5.FormattingEnabled = True
        Me.Cbo_BW_Value5.Location = New System.Drawing.Point(138, 9)
        Me.Cbo_BW_Value5.Name = "Cbo_BW_Value5"
        Me.Cbo_BW_Value5.Size = New System.Drawing.Size(101, 21)
        Me.Cbo_BW_Value5.TabIndex = 9
        Me.Cbo_BW_Value5.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(112, 12)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(20, 13)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "To"
        Me.Label12.Visible = False
        '
        'CboValue5
        '
        Me.CboValue5.Enabled = False
        Me.CboValue5.FormattingEnabled = True
        Me.CboValue5.Location = New System.Drawing.Point(4, 9)
        Me.CboValue5.Name = "CboValue5"
        Me.CboValue5.Size = New System.Drawing.Size(101, 21)
        Me.CboValue5.TabIndex = 27
        '
        'Grp_Value4
        '
        Me.Grp_Value4.Controls.Add(Me.Cbo_BW_Value4)
        Me.Grp_Value4.Controls.Add(Me.Label11)
        Me.Grp_Value4.Controls.Add(Me.CboValue4)
        Me.Grp_Value4.Location = New System.Drawing.Point(262, 145)
        Me.Grp_Value4.Name = "Grp_Value4"
        Me.Grp_Value4.Size = New System.Drawing.Size(245, 33)
        Me.Grp_Value4.TabIndex = 63
        Me.Grp_Value4.TabStop = False
        '
        'Cbo_BW_Value4
        '
        Me.Cbo_BW_Value4.Enabled = False
        Me.Cbo_BW_Value4.FormattingEnabled = True
        Me.Cbo_BW_Value4.Location = New System.Drawing.Point(138, 9)
        Me.Cbo_BW_Value4.Name = "Cbo_BW_Value4"
        Me.Cbo_BW_Value4.Size = New System.Drawing.Size(101, 21)
        Me.Cbo_BW_Value4.TabIndex = 9
        Me.Cbo_BW_Value4.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(112, 12)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(20, 13)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "To"
        Me.Label11.Visible = False
        '
        'CboValue4
        '
        Me.CboValue4.Enabled = False
        Me.CboValue4.FormattingEnabled = True
        Me.CboValue4.Location = New System.Drawing.Point(4, 9)
        Me.CboValue4.Name = "CboValue4"
        Me.CboValue4.Size = New System.Drawing.Size(101, 21)
        Me.CboValue4.TabIndex = 22
        '
        'Grp_Value3
        '
        Me.Grp_Value3.Controls.Add(Me.Cbo_BW_Value3)
        Me.Grp_Value3.Controls.Add(Me.Label10)
        Me.Grp_Value3.Controls.Add(Me.CboValue3)
        Me.Grp_Value3.Location = New System.Drawing.Point(262, 106)
        Me.Grp_Value3.Name = "Grp_Value3"
        Me.Grp_Value3.Size = New System.Drawing.Size(245, 33)
        Me.Grp_Value3.TabIndex = 62
        Me.Grp_Value3.TabStop = False
        '
        'Cbo_BW_Value3
        '
        Me.Cbo_BW_Value3.Enabled = False
        Me.Cbo_BW_Value3.FormattingEnabled = True
        Me.Cbo_BW_Value3.Location = New System.Drawing.Point(138, 9)
        Me.Cbo_BW_Value3.Name = "Cbo_BW_Value3"
        Me.Cbo_BW_Value3.Size = New System.Drawing.Size(101, 21)
        Me.Cbo_BW_Value3.TabIndex = 9
        Me.Cbo_BW_Value3.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(112, 12)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(20, 13)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "To"
        Me.Label10.Visible = False
        '
        'CboValue3
        '
        Me.CboValue3.Enabled = False
        Me.CboValue3.FormattingEnabled = True
        Me.CboValue3.Location = New System.Drawing.Point(4, 9)
        Me.CboValue3.Name = "CboValue3"
        Me.CboValue3.Size = New System.Drawing.Size(101, 21)
        Me.CboValue3.TabIndex = 17
        '
        'Grp_Value2
        '
        Me.Grp_Value2.Controls.Add(Me.Cbo_BW_Value2)
        Me.Grp_Value2.Controls.Add(Me.Label9)
        Me.Grp_Value2.Controls.Add(Me.CboValue2)
        Me.Grp_Value2.Location = New System.Drawing.Point(262, 68)
        Me.Grp_Value2.Name = "Grp_Value2"
        Me.Grp_Value2.Size = New System.Drawing.Size(245, 33)
        Me.Grp_Value2.TabIndex = 61
        Me.Grp_Value2.TabStop = False
        '
        'Cbo_BW_Value2
        '
        Me.Cbo_BW_Value2.Enabled = False
        Me.Cbo_BW_Value2.FormattingEnabled = True
        Me.Cbo_BW_Value2.Location = New System.Drawing.Point(138, 8)
        Me.Cbo_BW_Value2.Name = "Cbo_BW_Value2"
        Me.Cbo_BW_Value2.Size = New System.Drawing.Size(101, 21)
        Me.Cbo_BW_Value2.TabIndex = 9
        Me.Cbo_BW_Value2.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(112, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(20, 13)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "To"
        Me.Label9.Visible = False
        '
        'CboValue2
        '
        Me.CboValue2.Enabled = False
        Me.CboValue2.FormattingEnabled = True
        Me.CboValue2.Location = New System.Drawing.Point(4, 9)
        Me.CboValue2.Name = "CboValue2"
        Me.CboValue2.Size = New System.Drawing.Size(101, 21)
        Me.CboValue2.TabIndex = 12
        '
        'Cbo_Operator1
        '
        Me.Cbo_Operator1.Enabled = False
        Me.Cbo_Operator1.FormattingEnabled = True
        Me.Cbo_Operator1.Items.AddRange(New Object() {"=", "+", "-", "*", "/"})
        Me.Cbo_Operator1.Location = New System.Drawing.Point(523, 39)
        Me.Cbo_Operator1.Name = "Cbo_Operator1"
        Me.Cbo_Operator1.Size = New System.Drawing.Size(62, 21)
        Me.Cbo_Operator1.TabIndex = 46
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(513, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(81, 13)
        Me.Label8.TabIndex = 45
        Me.Label8.Text = "Select Operator"
        '
        'Grp_Value1
        '
        Me.Grp_Value1.Controls.Add(Me.Cbo_BW_Value1)
        Me.Grp_Value1.Controls.Add(Me.Label5)
        Me.Grp_Value1.Controls.Add(Me.CboValue1)
        Me.Grp_Value1.Location = New System.Drawing.Point(262, 31)
        Me.Grp_Value1.Name = "Grp_Value1"
        Me.Grp_Value1.Size = New System.Drawing.Size(245, 33)
        Me.Grp_Value1.TabIndex = 44
        Me.Grp_Value1.TabStop = False
        '
        'Cbo_BW_Value1
        '
        Me.Cbo_BW_Value1.Enabled = False
        Me.Cbo_BW_Value1.FormattingEnabled = True
        Me.Cbo_BW_Value1.Location = New System.Drawing.Point(138, 9)
        Me.Cbo_BW_Value1.Name = "Cbo_BW_Value1"
        Me.Cbo_BW_Value1.Size = New System.Drawing.Size(101, 21)
        Me.Cbo_BW_Value1.TabIndex = 9
        Me.Cbo_BW_Value1.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(112, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(20, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "To"
        Me.Label5.Visible = False
        '
        'CboValue1
        '
        Me.CboValue1.Enabled = False
        Me.CboValue1.FormattingEnabled = True
        Me.CboValue1.Location = New System.Drawing.Point(4, 9)
        Me.CboValue1.Name = "CboValue1"
        Me.CboValue1.Size = New System.Drawing.Size(101, 21)
        Me.CboValue1.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(170, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Select Filter"
        '
        'Txt_Remark2
        '
        Me.Txt_Remark2.Enabled = False
        Me.Txt_Remark2.Location = New System.Drawing.Point(603, 77)
        Me.Txt_Remark2.Name = "Txt_Remark2"
        Me.Txt_Remark2.Size = New System.Drawing.Size(72, 20)
        Me.Txt_Remark2.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(31, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select Field"
        '
        'CboFilter6
        '
        Me.CboFilter6.Enabled = False
        Me.CboFilter6.FormattingEnabled = True
        Me.CboFilter6.Location = New System.Drawing.Point(144, 232)
        Me.CboFilter6.Name = "CboFilter6"
        Me.CboFilter6.Size = New System.Drawing.Size(103, 21)
        Me.CboFilter6.TabIndex = 31
        '
        'Txt_Remark6
        '
        Me.Txt_Remark6.Enabled = False
        Me.Txt_Remark6.Location = New System.Drawing.Point(603, 233)
        Me.Txt_Remark6.Name = "Txt_Remark6"
        Me.Txt_Remark6.Size = New System.Drawing.Size(72, 20)
        Me.Txt_Remark6.TabIndex = 33
        '
        'Txt_Remark8
        '
        Me.Txt_Remark8.Enabled = False
        Me.Txt_Remark8.Location = New System.Drawing.Point(603, 312)
        Me.Txt_Remark8.Name = "Txt_Remark8"
        Me.Txt_Remark8.Size = New System.Drawing.Size(72, 20)
        Me.Txt_Remark8.TabIndex = 43
        '
        'CboField6
        '
        Me.CboField6.Enabled = False
        Me.CboField6.FormattingEnabled = True
        Me.CboField6.Location = New System.Drawing.Point(8, 233)
        Me.CboField6.Name = "CboField6"
        Me.CboField6.Size = New System.Drawing.Size(121, 21)
        Me.CboField6.TabIndex = 30
        '
        'CboFilter2
        '
        Me.CboFilter2.Enabled = False
        Me.CboFilter2.FormattingEnabled = True
        Me.CboFilter2.Location = New System.Drawing.Point(144, 76)
        Me.CboFilter2.Name = "CboFilter2"
        Me.CboFilter2.Size = New System.Drawing.Size(103, 21)
        Me.CboFilter2.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(292, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(97, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Enter/Select Value"
        '
        'CboField3
        '
        Me.CboField3.Enabled = False
        Me.CboField3.FormattingEnabled = True
        Me.CboField3.Location = New System.Drawing.Point(8, 115)
        Me.CboField3.Name = "CboField3"
        Me.CboField3.Size = New System.Drawing.Size(121, 21)
        Me.CboField3.TabIndex = 15
        '
        'CboField2
        '
        Me.CboField2.Enabled = False
        Me.CboField2.FormattingEnabled = True
        Me.CboField2.Location = New System.Drawing.Point(8, 77)
        Me.CboField2.Name = "CboField2"
        Me.CboField2.Size = New System.Drawing.Size(121, 21)
        Me.CboField2.TabIndex = 10
        '
        'CboFilter3
        '
        Me.CboFilter3.Enabled = False
        Me.CboFilter3.FormattingEnabled = True
        Me.CboFilter3.Location = New System.Drawing.Point(144, 114)
        Me.CboFilter3.Name = "CboFilter3"
        Me.CboFilter3.Size = New System.Drawing.Size(103, 21)
        Me.CboFilter3.TabIndex = 16
        '
        'Txt_Remark1
        '
        Me.Txt_Remark1.Enabled = False
        Me.Txt_Remark1.Location = New System.Drawing.Point(603, 40)
        Me.Txt_Remark1.Name = "Txt_Remark1"
        Me.Txt_Remark1.Size = New System.Drawing.Size(71, 20)
        Me.Txt_Remark1.TabIndex = 8
        '
        'CboField7
        '
        Me.CboField7.Enabled = False
        Me.CboField7.FormattingEnabled = True
        Me.CboField7.Location = New System.Drawing.Point(8, 273)
        Me.CboField7.Name = "CboField7"
        Me.CboField7.Size = New System.Drawing.Size(121, 21)
        Me.CboField7.TabIndex = 35
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(607, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Enter Value"
        '
        'Txt_Remark5
        '
        Me.Txt_Remark5.Enabled = False
        Me.Txt_Remark5.Location = New System.Drawing.Point(603, 194)
        Me.Txt_Remark5.Name = "Txt_Remark5"
        Me.Txt_Remark5.Size = New System.Drawing.Size(72, 20)
        Me.Txt_Remark5.TabIndex = 28
        '
        'CboFilter7
        '
        Me.CboFilter7.Enabled = False
        Me.CboFilter7.FormattingEnabled = True
        Me.CboFilter7.Location = New System.Drawing.Point(144, 272)
        Me.CboFilter7.Name = "CboFilter7"
        Me.CboFilter7.Size = New System.Drawing.Size(103, 21)
        Me.CboFilter7.TabIndex = 36
        '
        'CboFilter8
        '
        Me.CboFilter8.Enabled = False
        Me.CboFilter8.FormattingEnabled = True
        Me.CboFilter8.Location = New System.Drawing.Point(144, 311)
        Me.CboFilter8.Name = "CboFilter8"
        Me.CboFilter8.Size = New System.Drawing.Size(103, 21)
        Me.CboFilter8.TabIndex = 41
        '
        'Txt_Remark4
        '
        Me.Txt_Remark4.Enabled = False
        Me.Txt_Remark4.Location = New System.Drawing.Point(603, 154)
        Me.Txt_Remark4.Name = "Txt_Remark4"
        Me.Txt_Remark4.Size = New System.Drawing.Size(72, 20)
        Me.Txt_Remark4.TabIndex = 23
        '
        'CboField8
        '
        Me.CboField8.Enabled = False
        Me.CboField8.FormattingEnabled = True
        Me.CboField8.Location = New System.Drawing.Point(8, 312)
        Me.CboField8.Name = "CboField8"
        Me.CboField8.Size = New System.Drawing.Size(121, 21)
        Me.CboField8.TabIndex = 40
        '
        'CboFilter4
        '
        Me.CboFilter4.Enabled = False
        Me.CboFilter4.FormattingEnabled = True
        Me.CboFilter4.Location = New System.Drawing.Point(144, 153)
        Me.CboFilter4.Name = "CboFilter4"
        Me.CboFilter4.Size = New System.Drawing.Size(103, 21)
        Me.CboFilter4.TabIndex = 21
        '
        'Txt_Remark3
        '
        Me.Txt_Remark3.Enabled = False
        Me.Txt_Remark3.Location = New System.Drawing.Point(603, 115)
        Me.Txt_Remark3.Name = "Txt_Remark3"
        Me.Txt_Remark3.Size = New System.Drawing.Size(72, 20)
        Me.Txt_Remark3.TabIndex = 18
        '
        'CboField1
        '
        Me.CboField1.Enabled = False
        Me.CboField1.FormattingEnabled = True
        Me.CboField1.Location = New System.Drawing.Point(8, 40)
        Me.CboField1.Name = "CboField1"
        Me.CboField1.Size = New System.Drawing.Size(121, 21)
        Me.CboField1.TabIndex = 5
        '
        'CboFilter5
        '
        Me.CboFilter5.Enabled = False
        Me.CboFilter5.FormattingEnabled = True
        Me.CboFilter5.Location = New System.Drawing.Point(144, 193)
        Me.CboFilter5.Name = "CboFilter5"
        Me.CboFilter5.Size = New System.Drawing.Size(103, 21)
        Me.CboFilter5.TabIndex = 26
        '
        'CboField4
        '
        Me.CboField4.Enabled = False
        Me.CboField4.FormattingEnabled = True
        Me.CboField4.Location = New System.Drawing.Point(8, 154)
        Me.CboField4.Name = "CboField4"
        Me.CboField4.Size = New System.Drawing.Size(121, 21)
        Me.CboField4.TabIndex = 20
        '
        'Txt_Remark7
        '
        Me.Txt_Remark7.Enabled = False
        Me.Txt_Remark7.Location = New System.Drawing.Point(603, 273)
        Me.Txt_Remark7.Name = "Txt_Remark7"
        Me.Txt_Remark7.Size = New System.Drawing.Size(72, 20)
        Me.Txt_Remark7.TabIndex = 38
        '
        'CboFilter1
        '
        Me.CboFilter1.Enabled = False
        Me.CboFilter1.FormattingEnabled = True
        Me.CboFilter1.Location = New System.Drawing.Point(144, 39)
        Me.CboFilter1.Name = "CboFilter1"
        Me.CboFilter1.Size = New System.Drawing.Size(103, 21)
        Me.CboFilter1.TabIndex = 6
        '
        'CboField5
        '
        Me.CboField5.Enabled = False
        Me.CboField5.FormattingEnabled = True
        Me.CboField5.Location = New System.Drawing.Point(8, 194)
        Me.CboField5.Name = "CboField5"
        Me.CboField5.Size = New System.Drawing.Size(121, 21)
        Me.CboField5.TabIndex = 25
        '
        'Cbo_AllFlds
        '
        Me.Cbo_AllFlds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_AllFlds.FormattingEnabled = True
        Me.Cbo_AllFlds.Location = New System.Drawing.Point(154, 366)
        Me.Cbo_AllFlds.Name = "Cbo_AllFlds"
        Me.Cbo_AllFlds.Size = New System.Drawing.Size(165, 21)
        Me.Cbo_AllFlds.TabIndex = 62
        Me.Cbo_AllFlds.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Rb_Valid)
        Me.GroupBox4.Controls.Add(Me.Rb_Invalid)
        Me.GroupBox4.Controls.Add(Me.Rb_Both)
        Me.GroupBox4.Location = New System.Drawing.Point(417, 358)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(264, 32)
        Me.GroupBox4.TabIndex = 63
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Visible = False
        '
        'Rb_Valid
        '
        Me.Rb_Valid.AutoSize = True
        Me.Rb_Valid.Location = New System.Drawing.Point(103, 10)
        Me.Rb_Valid.Name = "Rb_Valid"
        Me.Rb_Valid.Size = New System.Drawing.Size(48, 17)
        Me.Rb_Valid.TabIndex = 44
        Me.Rb_Valid.Text = "Valid"
        Me.Rb_Valid.UseVisualStyleBackColor = True
        '
        'Rb_Invalid
        '
        Me.Rb_Invalid.AutoSize = True
        Me.Rb_Invalid.Location = New System.Drawing.Point(196, 10)
        Me.Rb_Invalid.Name = "Rb_Invalid"
        Me.Rb_Invalid.Size = New System.Drawing.Size(56, 17)
        Me.Rb_Invalid.TabIndex = 45
        Me.Rb_Invalid.Text = "Invalid"
        Me.Rb_Invalid.UseVisualStyleBackColor = True
        '
        'Rb_Both
        '
        Me.Rb_Both.AutoSize = True
        Me.Rb_Both.Checked = True
        Me.Rb_Both.Location = New System.Drawing.Point(13, 10)
        Me.Rb_Both.Name = "Rb_Both"
        Me.Rb_Both.Size = New System.Drawing.Size(47, 17)
        Me.Rb_Both.TabIndex = 46
        Me.Rb_Both.TabStop = True
        Me.Rb_Both.Text = "Both"
        Me.Rb_Both.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(326, 370)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(85, 13)
        Me.Label6.TabIndex = 64
        Me.Label6.Text = "Display Results :"
        Me.Label6.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rb_Match)
        Me.GroupBox1.Controls.Add(Me.Rb_Compare)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 351)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(146, 50)
        Me.GroupBox1.TabIndex = 75
        Me.GroupBox1.TabStop = False
        '
        'Rb_Compare
        '
        Me.Rb_Compare.AutoSize = True
        Me.Rb_Compare.Location = New System.Drawing.Point(5, 9)
        Me.Rb_Compare.Name = "Rb_Compare"
        Me.Rb_Compare.Size = New System.Drawing.Size(115, 17)
        Me.Rb_Compare.TabIndex = 0
        Me.Rb_Compare.TabStop = True
        Me.Rb_Compare.Text = "Compare (Numeric)"
        Me.Rb_Compare.UseVisualStyleBackColor = True
        '
        'Rb_Match
        '
        Me.Rb_Match.AutoSize = True
        Me.Rb_Match.Location = New System.Drawing.Point(5, 29)
        Me.Rb_Match.Name = "Rb_Match"
        Me.Rb_Match.Size = New System.Drawing.Size(110, 17)
        Me.Rb_Match.TabIndex = 1
        Me.Rb_Match.TabStop = True
        Me.Rb_Match.Text = "Match (Character)"
        Me.Rb_Match.UseVisualStyleBackColor = True
        '
        'Frm_Compute4Conditions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 431)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Cbo_AllFlds)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Compute4Conditions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Compute4Conditions"
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.Grp_Value8.ResumeLayout(False)
        Me.Grp_Value8.PerformLayout()
        Me.Grp_Value7.ResumeLayout(False)
        Me.Grp_Value7.PerformLayout()
        Me.Grp_Value6.ResumeLayout(False)
        Me.Grp_Value6.PerformLayout()
        Me.Grp_Value5.ResumeLayout(False)
        Me.Grp_Value5.PerformLayout()
        Me.Grp_Value4.ResumeLayout(False)
        Me.Grp_Value4.PerformLayout()
        Me.Grp_Value3.ResumeLayout(False)
        Me.Grp_Value3.PerformLayout()
        Me.Grp_Value2.ResumeLayout(False)
        Me.Grp_Value2.PerformLayout()
        Me.Grp_Value1.ResumeLayout(False)
        Me.Grp_Value1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
