Partial Class Frm_Add_Remarks
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Add_Remarks))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CboField1 = New System.Windows.Forms.ComboBox()
        Me.CboFilter1 = New System.Windows.Forms.ComboBox()
        Me.CboValue1 = New System.Windows.Forms.ComboBox()
        Me.Txt_Remark1 = New System.Windows.Forms.TextBox()
        Me.Txt_Remark2 = New System.Windows.Forms.TextBox()
        Me.CboValue2 = New System.Windows.Forms.ComboBox()
        Me.CboFilter2 = New System.Windows.Forms.ComboBox()
        Me.CboField2 = New System.Windows.Forms.ComboBox()
        Me.Txt_Remark3 = New System.Windows.Forms.TextBox()
        Me.CboValue3 = New System.Windows.Forms.ComboBox()
        Me.CboFilter3 = New System.Windows.Forms.ComboBox()
        Me.CboField3 = New System.Windows.Forms.ComboBox()
        Me.Txt_Remark4 = New System.Windows.Forms.TextBox()
        Me.CboValue4 = New System.Windows.Forms.ComboBox()
        Me.CboFilter4 = New System.Windows.Forms.ComboBox()
        Me.CboField4 = New System.Windows.Forms.ComboBox()
        Me.Txt_Remark5 = New System.Windows.Forms.TextBox()
        Me.CboValue5 = New System.Windows.Forms.ComboBox()
        Me.CboFilter5 = New System.Windows.Forms.ComboBox()
        Me.CboField5 = New System.Windows.Forms.ComboBox()
        Me.Txt_Remark6 = New System.Windows.Forms.TextBox()
        Me.CboValue6 = New System.Windows.Forms.ComboBox()
        Me.CboFilter6 = New System.Windows.Forms.ComboBox()
        Me.CboField6 = New System.Windows.Forms.ComboBox()
        Me.Txt_Remark7 = New System.Windows.Forms.TextBox()
        Me.CboValue7 = New System.Windows.Forms.ComboBox()
        Me.CboFilter7 = New System.Windows.Forms.ComboBox()
        Me.CboField7 = New System.Windows.Forms.ComboBox()
        Me.Txt_Remark8 = New System.Windows.Forms.TextBox()
        Me.CboValue8 = New System.Windows.Forms.ComboBox()
        Me.CboFilter8 = New System.Windows.Forms.ComboBox()
        Me.CboField8 = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Rb_MultipleColumn = New System.Windows.Forms.RadioButton()
        Me.Rb_SingleColumn = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Rb_Auto = New System.Windows.Forms.RadioButton()
        Me.Rb_Manual = New System.Windows.Forms.RadioButton()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Rb_Excel = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Rb_OnlyRemarks = New System.Windows.Forms.RadioButton()
        Me.Rb_All = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(31, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select Field"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(170, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Select Filter"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(299, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(97, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Enter/Select Value"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(452, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Add Remarks"
        '
        'CboField1
        '
        Me.CboField1.Enabled = False
        Me.CboField1.FormattingEnabled = True
        Me.CboField1.Location = New System.Drawing.Point(8, 38)
        Me.CboField1.Name = "CboField1"
        Me.CboField1.Size = New System.Drawing.Size(121, 21)
        Me.CboField1.TabIndex = 5
        '
        'CboFilter1
        '
        Me.CboFilter1.Enabled = False
        Me.CboFilter1.FormattingEnabled = True
        Me.CboFilter1.Location = New System.Drawing.Point(144, 37)
        Me.CboFilter1.Name = "CboFilter1"
        Me.CboFilter1.Size = New System.Drawing.Size(121, 21)
        Me.CboFilter1.TabIndex = 6
        '
        'CboValue1
        '
        Me.CboValue1.Enabled = False
        Me.CboValue1.FormattingEnabled = True
        Me.CboValue1.Location = New System.Drawing.Point(284, 37)
        Me.CboValue1.Name = "CboValue1"
        Me.CboValue1.Size = New System.Drawing.Size(121, 21)
        Me.CboValue1.TabIndex = 7
        '
        'Txt_Remark1
        '
        Me.Txt_Remark1.Enabled = False
        Me.Txt_Remark1.Location = New System.Drawing.Point(423, 38)
        Me.Txt_Remark1.Name = "Txt_Remark1"
        Me.Txt_Remark1.Size = New System.Drawing.Size(157, 20)
        Me.Txt_Remark1.TabIndex = 8
        '
        'Txt_Remark2
        '
        Me.Txt_Remark2.Enabled = False
        Me.Txt_Remark2.Location = New System.Drawing.Point(423, 75)
        Me.Txt_Remark2.Name = "Txt_Remark2"
        Me.Txt_Remark2.Size = New System.Drawing.Size(157, 20)
        Me.Txt_Remark2.TabIndex = 13
        '
        'CboValue2
        '
        Me.CboValue2.Enabled = False
        Me.CboValue2.FormattingEnabled = True
        Me.CboValue2.Location = New System.Drawing.Point(284, 75)
        Me.CboValue2.Name = "CboValue2"
        Me.CboValue2.Size = New System.Drawing.Size(121, 21)
        Me.CboValue2.TabIndex = 12
        '
        'CboFilter2
        '
        Me.CboFilter2.Enabled = False
        Me.CboFilter2.FormattingEnabled = True
        Me.CboFilter2.Location = New System.Drawing.Point(144, 74)
        Me.CboFilter2.Name = "CboFilter2"
        Me.CboFilter2.Size = New System.Drawing.Size(121, 21)
        Me.CboFilter2.TabIndex = 11
        '
        'CboField2
        '
        Me.CboField2.Enabled = False
        Me.CboField2.FormattingEnabled = True
        Me.CboField2.Location = New System.Drawing.Point(8, 75)
        Me.CboField2.Name = "CboField2"
        Me.CboField2.Size = New System.Drawing.Size(121, 21)
        Me.CboField2.TabIndex = 10
        '
        'Txt_Remark3
        '
        Me.Txt_Remark3.Enabled = False
        Me.Txt_Remark3.Location = New System.Drawing.Point(423, 113)
        Me.Txt_Remark3.Name = "Txt_Remark3"
        Me.Txt_Remark3.Size = New System.Drawing.Size(157, 20)
        Me.Txt_Remark3.TabIndex = 18
        '
        'CboValue3
        '
        Me.CboValue3.Enabled = False
        Me.CboValue3.FormattingEnabled = True
        Me.CboValue3.Location = New System.Drawing.Point(284, 113)
        Me.CboValue3.Name = "CboValue3"
        Me.CboValue3.Size = New System.Drawing.Size(121, 21)
        Me.CboValue3.TabIndex = 17
        '
        'CboFilter3
        '
        Me.CboFilter3.Enabled = False
        Me.CboFilter3.FormattingEnabled = True
        Me.CboFilter3.Location = New System.Drawing.Point(144, 112)
        Me.CboFilter3.Name = "CboFilter3"
        Me.CboFilter3.Size = New System.Drawing.Size(121, 21)
        Me.CboFilter3.TabIndex = 16
        '
        'CboField3
        '
        Me.CboField3.Enabled = False
        Me.CboField3.FormattingEnabled = True
        Me.CboField3.Location = New System.Drawing.Point(8, 113)
        Me.CboField3.Name = "CboField3"
        Me.CboField3.Size = New System.Drawing.Size(121, 21)
        Me.CboField3.TabIndex = 15
        '
        'Txt_Remark4
        '
        Me.Txt_Remark4.Enabled = False
        Me.Txt_Remark4.Location = New System.Drawing.Point(423, 152)
        Me.Txt_Remark4.Name = "Txt_Remark4"
        Me.Txt_Remark4.Size = New System.Drawing.Size(157, 20)
        Me.Txt_Remark4.TabIndex = 23
        '
        'CboValue4
        '
        Me.CboValue4.Enabled = False
        Me.CboValue4.FormattingEnabled = True
        Me.CboValue4.Location = New System.Drawing.Point(284, 152)
        Me.CboValue4.Name = "CboValue4"
        Me.CboValue4.Size = New System.Drawing.Size(121, 21)
        Me.CboValue4.TabIndex = 22
        '
        'CboFilter4
        '
        Me.CboFilter4.Enabled = False
        Me.CboFilter4.FormattingEnabled = True
        Me.CboFilter4.Location = New System.Drawing.Point(144, 151)
        Me.CboFilter4.Name = "CboFilter4"
        Me.CboFilter4.Size = New System.Drawing.Size(121, 21)
        Me.CboFilter4.TabIndex = 21
        '
        'CboField4
        '
        Me.CboField4.Enabled = False
        Me.CboField4.FormattingEnabled = True
        Me.CboField4.Location = New System.Drawing.Point(8, 152)
        Me.CboField4.Name = "CboField4"
        Me.CboField4.Size = New System.Drawing.Size(121, 21)
        Me.CboField4.TabIndex = 20
        '
        'Txt_Remark5
        '
        Me.Txt_Remark5.Enabled = False
        Me.Txt_Remark5.Location = New System.Drawing.Point(423, 192)
        Me.Txt_Remark5.Name = "Txt_Remark5"
        Me.Txt_Remark5.Size = New System.Drawing.Size(157, 20)
        Me.Txt_Remark5.TabIndex = 28
        '
        'CboValue5
        '
        Me.CboValue5.Enabled = False
        Me.CboValue5.FormattingEnabled = True
        Me.CboValue5.Location = New System.Drawing.Point(284, 192)
        Me.CboValue5.Name = "CboValue5"
        Me.CboValue5.Size = New System.Drawing.Size(121, 21)
        Me.CboValue5.TabIndex = 27
        '
        'CboFilter5
        '
        Me.CboFilter5.Enabled = False
        Me.CboFilter5.FormattingEnabled = True
        Me.CboFilter5.Location = New System.Drawing.Point(144, 191)
        Me.CboFilter5.Name = "CboFilter5"
        Me.CboFilter5.Size = New System.Drawing.Size(121, 21)
        Me.CboFilter5.TabIndex = 26
        '
        'CboField5
        '
        Me.CboField5.Enabled = False
        Me.CboField5.FormattingEnabled = True
        Me.CboField5.Location = New System.Drawing.Point(8, 192)
        Me.CboField5.Name = "CboField5"
        Me.CboField5.Size = New System.Drawing.Size(121, 21)
        Me.CboField5.TabIndex = 25
        '
        'Txt_Remark6
        '
        Me.Txt_Remark6.Enabled = False
        Me.Txt_Remark6.Location = New System.Drawing.Point(423, 231)
        Me.Txt_Remark6.Name = "Txt_Remark6"
        Me.Txt_Remark6.Size = New System.Drawing.Size(157, 20)
        Me.Txt_Remark6.TabIndex = 33
        '
        'CboValue6
        '
        Me.CboValue6.Enabled = False
        Me.CboValue6.FormattingEnabled = True
        Me.CboValue6.Location = New System.Drawing.Point(284, 231)
        Me.CboValue6.Name = "CboValue6"
        Me.CboValue6.Size = New System.Drawing.Size(121, 21)
        Me.CboValue6.TabIndex = 32
        '
        'CboFilter6
        '
        Me.CboFilter6.Enabled = False
        Me.CboFilter6.FormattingEnabled = True
        Me.CboFilter6.Location = New System.Drawing.Point(144, 230)
        Me.CboFilter6.Name = "CboFilter6"
        Me.CboFilter6.Size = New System.Drawing.Size(121, 21)
        Me.CboFilter6.TabIndex = 31
        '
        'CboField6
        '
        Me.CboField6.Enabled = False
        Me.CboField6.FormattingEnabled = True
        Me.CboField6.Location = New System.Drawing.Point(8, 231)
        Me.CboField6.Name = "CboField6"
        Me.CboField6.Size = New System.Drawing.Size(121, 21)
        Me.CboField6.TabIndex = 30
        '
        'Txt_Remark7
        '
        Me.Txt_Remark7.Enabled = False
        Me.Txt_Remark7.Location = New System.Drawing.Point(423, 271)
        Me.Txt_Remark7.Name = "Txt_Remark7"
        Me.Txt_Remark7.Size = New System.Drawing.Size(157, 20)
        Me.Txt_Remark7.TabIndex = 38
        '
        'CboValue7
        '
        Me.CboValue7.Enabled = False
        Me.CboValue7.FormattingEnabled = True
        Me.CboValue7.Location = New System.Drawing.Point(284, 271)
        Me.CboValue7.Name = "CboValue7"
        Me.CboValue7.Size = New System.Drawing.Size(121, 21)
        Me.CboValue7.TabIndex = 37
        '
        'CboFilter7
        '
        Me.CboFilter7.Enabled = False
        Me.CboFilter7.FormattingEnabled = True
        Me.CboFilter7.Location = New System.Drawing.Point(144, 270)
        Me.CboFilter7.Name = "CboFilter7"
        Me.CboFilter7.Size = New System.Drawing.Size(121, 21)
        Me.CboFilter7.TabIndex = 36
        '
        'CboField7
        '
        Me.CboField7.Enabled = False
        Me.CboField7.FormattingEnabled = True
        Me.CboField7.Location = New System.Drawing.Point(8, 271)
        Me.CboField7.Name = "CboField7"
        Me.CboField7.Size = New System.Drawing.Size(121, 21)
        Me.CboField7.TabIndex = 35
        '
        'Txt_Remark8
        '
        Me.Txt_Remark8.Enabled = False
        Me.Txt_Remark8.Location = New System.Drawing.Point(423, 310)
        Me.Txt_Remark8.Name = "Txt_Remark8"
        Me.Txt_Remark8.Size = New System.Drawing.Size(157, 20)
        Me.Txt_Remark8.TabIndex = 43
        '
        'CboValue8
        '
        Me.CboValue8.Enabled = False
        Me.CboValue8.FormattingEnabled = True
        Me.CboValue8.Location = New System.Drawing.Point(284, 310)
        Me.CboValue8.Name = "CboValue8"
        Me.CboValue8.Size = New System.Drawing.Size(121, 21)
        Me.CboValue8.TabIndex = 42
        '
        'CboFilter8
        '
        Me.CboFilter8.Enabled = False
        Me.CboFilter8.FormattingEnabled = True
        Me.CboFilter8.Location = New System.Drawing.Point(144, 309)
        Me.CboFilter8.Name = "CboFilter8"
        Me.CboFilter8.Size = New System.Drawing.Size(121, 21)
        Me.CboFilter8.TabIndex = 41
        '
        'CboField8
        '
        Me.CboField8.Enabled = False
        Me.CboField8.FormattingEnabled = True
        Me.CboField8.Location = New System.Drawing.Point(8, 310)
        Me.CboField8.Name = "CboField8"
        Me.CboField8.Size = New System.Drawing.Size(121, 21)
        Me.CboField8.TabIndex = 40
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(605, 425)
        Me.GroupBox1.TabIndex = 45
        Me.GroupBox1.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(22, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 48
        Me.Label6.Text = "STEP 2:"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.CboValue1)
        Me.GroupBox6.Controls.Add(Me.CboValue6)
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Controls.Add(Me.Txt_Remark2)
        Me.GroupBox6.Controls.Add(Me.CboValue2)
        Me.GroupBox6.Controls.Add(Me.Label1)
        Me.GroupBox6.Controls.Add(Me.CboFilter6)
        Me.GroupBox6.Controls.Add(Me.Txt_Remark6)
        Me.GroupBox6.Controls.Add(Me.Txt_Remark8)
        Me.GroupBox6.Controls.Add(Me.CboField6)
        Me.GroupBox6.Controls.Add(Me.CboFilter2)
        Me.GroupBox6.Controls.Add(Me.Label3)
        Me.GroupBox6.Controls.Add(Me.CboField3)
        Me.GroupBox6.Controls.Add(Me.CboField2)
        Me.GroupBox6.Controls.Add(Me.CboValue8)
        Me.GroupBox6.Controls.Add(Me.CboFilter3)
        Me.GroupBox6.Controls.Add(Me.Txt_Remark1)
        Me.GroupBox6.Controls.Add(Me.CboField7)
        Me.GroupBox6.Controls.Add(Me.Label4)
        Me.GroupBox6.Controls.Add(Me.Txt_Remark5)
        Me.GroupBox6.Controls.Add(Me.CboValue4)
        Me.GroupBox6.Controls.Add(Me.CboFilter7)
        Me.GroupBox6.Controls.Add(Me.CboFilter8)
        Me.GroupBox6.Controls.Add(Me.CboValue3)
        Me.GroupBox6.Controls.Add(Me.Txt_Remark4)
        Me.GroupBox6.Controls.Add(Me.CboValue5)
        Me.GroupBox6.Controls.Add(Me.CboField8)
        Me.GroupBox6.Controls.Add(Me.CboValue7)
        Me.GroupBox6.Controls.Add(Me.CboFilter4)
        Me.GroupBox6.Controls.Add(Me.Txt_Remark3)
        Me.GroupBox6.Controls.Add(Me.CboField1)
        Me.GroupBox6.Controls.Add(Me.CboFilter5)
        Me.GroupBox6.Controls.Add(Me.CboField4)
        Me.GroupBox6.Controls.Add(Me.Txt_Remark7)
        Me.GroupBox6.Controls.Add(Me.CboFilter1)
        Me.GroupBox6.Controls.Add(Me.CboField5)
        Me.GroupBox6.Location = New System.Drawing.Point(14, 86)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(585, 335)
        Me.GroupBox6.TabIndex = 47
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Tag = ""
        Me.GroupBox6.Text = "Select Options :"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Rb_MultipleColumn)
        Me.GroupBox3.Controls.Add(Me.Rb_SingleColumn)
        Me.GroupBox3.Location = New System.Drawing.Point(311, 13)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(270, 50)
        Me.GroupBox3.TabIndex = 46
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Column (Display Results) :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(6, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 36
        Me.Label8.Text = "STEP 3:"
        '
        'Rb_MultipleColumn
        '
        Me.Rb_MultipleColumn.AutoSize = True
        Me.Rb_MultipleColumn.Location = New System.Drawing.Point(158, 21)
        Me.Rb_MultipleColumn.Name = "Rb_MultipleColumn"
        Me.Rb_MultipleColumn.Size = New System.Drawing.Size(61, 17)
        Me.Rb_MultipleColumn.TabIndex = 1
        Me.Rb_MultipleColumn.Text = "Multiple"
        Me.Rb_MultipleColumn.UseVisualStyleBackColor = True
        '
        'Rb_SingleColumn
        '
        Me.Rb_SingleColumn.AutoSize = True
        Me.Rb_SingleColumn.Checked = True
        Me.Rb_SingleColumn.Location = New System.Drawing.Point(62, 21)
        Me.Rb_SingleColumn.Name = "Rb_SingleColumn"
        Me.Rb_SingleColumn.Size = New System.Drawing.Size(54, 17)
        Me.Rb_SingleColumn.TabIndex = 0
        Me.Rb_SingleColumn.TabStop = True
        Me.Rb_SingleColumn.Text = "Single"
        Me.Rb_SingleColumn.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Rb_Auto)
        Me.GroupBox2.Controls.Add(Me.Rb_Manual)
        Me.GroupBox2.Location = New System.Drawing.Point(14, 13)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(270, 50)
        Me.GroupBox2.TabIndex = 45
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Value :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(8, 25)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 36
        Me.Label7.Text = "STEP 1:"
        '
        'Rb_Auto
        '
        Me.Rb_Auto.AutoSize = True
        Me.Rb_Auto.Location = New System.Drawing.Point(165, 21)
        Me.Rb_Auto.Name = "Rb_Auto"
        Me.Rb_Auto.Size = New System.Drawing.Size(47, 17)
        Me.Rb_Auto.TabIndex = 1
        Me.Rb_Auto.Text = "Auto"
        Me.Rb_Auto.UseVisualStyleBackColor = True
        '
        'Rb_Manual
        '
        Me.Rb_Manual.AutoSize = True
        Me.Rb_Manual.Location = New System.Drawing.Point(61, 21)
        Me.Rb_Manual.Name = "Rb_Manual"
        Me.Rb_Manual.Size = New System.Drawing.Size(60, 17)
        Me.Rb_Manual.TabIndex = 0
        Me.Rb_Manual.Text = "Manual"
        Me.Rb_Manual.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(533, 503)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 46
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(451, 503)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.Btn_OK.TabIndex = 47
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(3, 503)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Help.TabIndex = 48
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Rb_Excel)
        Me.GroupBox4.Controls.Add(Me.Rb_ResultForm)
        Me.GroupBox4.Location = New System.Drawing.Point(293, 449)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(271, 51)
        Me.GroupBox4.TabIndex = 49
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Result In :"
        '
        'Rb_Excel
        '
        Me.Rb_Excel.AutoSize = True
        Me.Rb_Excel.Checked = True
        Me.Rb_Excel.Location = New System.Drawing.Point(57, 23)
        Me.Rb_Excel.Name = "Rb_Excel"
        Me.Rb_Excel.Size = New System.Drawing.Size(51, 17)
        Me.Rb_Excel.TabIndex = 1
        Me.Rb_Excel.TabStop = True
        Me.Rb_Excel.Text = "Excel"
        Me.Rb_Excel.UseVisualStyleBackColor = True
        '
        'Rb_ResultForm
        '
        Me.Rb_ResultForm.AutoSize = True
        Me.Rb_ResultForm.Enabled = False
        Me.Rb_ResultForm.Location = New System.Drawing.Point(139, 23)
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.Size = New System.Drawing.Size(81, 17)
        Me.Rb_ResultForm.TabIndex = 0
        Me.Rb_ResultForm.Text = "Result Form"
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Rb_OnlyRemarks)
        Me.GroupBox5.Controls.Add(Me.Rb_All)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 449)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(271, 51)
        Me.GroupBox5.TabIndex = 50
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Display Option :"
        '
        'Rb_OnlyRemarks
        '
        Me.Rb_OnlyRemarks.AutoSize = True
        Me.Rb_OnlyRemarks.Location = New System.Drawing.Point(139, 23)
        Me.Rb_OnlyRemarks.Name = "Rb_OnlyRemarks"
        Me.Rb_OnlyRemarks.Size = New System.Drawing.Size(91, 17)
        Me.Rb_OnlyRemarks.TabIndex = 1
        Me.Rb_OnlyRemarks.Text = "Only Remarks"
        Me.Rb_OnlyRemarks.UseVisualStyleBackColor = True
        '
        'Rb_All
        '
        Me.Rb_All.AutoSize = True
        Me.Rb_All.Checked = True
        Me.Rb_All.Location = New System.Drawing.Point(66, 23)
        Me.Rb_All.Name = "Rb_All"
        Me.Rb_All.Size = New System.Drawing.Size(36, 17)
        Me.Rb_All.TabIndex = 0
        Me.Rb_All.TabStop = True
        Me.Rb_All.Text = "All"
        Me.Rb_All.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(25, 432)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 51
        Me.Label5.Text = "STEP 4:"
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(84, 503)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 52
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_Add_Remarks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(612, 528)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Add_Remarks"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Remarks4Conditions"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents CboField1 As ComboBox
End Class
