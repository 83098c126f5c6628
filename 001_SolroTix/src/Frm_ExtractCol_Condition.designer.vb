Partial Class Frm_ExtractCol_Condition
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ExtractCol_Condition))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CboValue8 = New System.Windows.Forms.ComboBox()
        Me.CboFilter8 = New System.Windows.Forms.ComboBox()
        Me.CboField8 = New System.Windows.Forms.ComboBox()
        Me.CboField1 = New System.Windows.Forms.ComboBox()
        Me.CboFilter1 = New System.Windows.Forms.ComboBox()
        Me.CboValue1 = New System.Windows.Forms.ComboBox()
        Me.CboValue7 = New System.Windows.Forms.ComboBox()
        Me.CboFilter7 = New System.Windows.Forms.ComboBox()
        Me.CboField7 = New System.Windows.Forms.ComboBox()
        Me.CboField2 = New System.Windows.Forms.ComboBox()
        Me.CboFilter2 = New System.Windows.Forms.ComboBox()
        Me.CboValue2 = New System.Windows.Forms.ComboBox()
        Me.CboValue6 = New System.Windows.Forms.ComboBox()
        Me.CboFilter6 = New System.Windows.Forms.ComboBox()
        Me.CboField6 = New System.Windows.Forms.ComboBox()
        Me.CboField3 = New System.Windows.Forms.ComboBox()
        Me.CboFilter3 = New System.Windows.Forms.ComboBox()
        Me.CboValue3 = New System.Windows.Forms.ComboBox()
        Me.CboValue5 = New System.Windows.Forms.ComboBox()
        Me.CboFilter5 = New System.Windows.Forms.ComboBox()
        Me.CboField5 = New System.Windows.Forms.ComboBox()
        Me.CboField4 = New System.Windows.Forms.ComboBox()
        Me.CboFilter4 = New System.Windows.Forms.ComboBox()
        Me.CboValue4 = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker4 = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.DateTimePicker5 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker6 = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.DateTimePicker7 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker8 = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.DateTimePicker9 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker10 = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.DateTimePicker11 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker12 = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.DateTimePicker13 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker14 = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.DateTimePicker15 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker16 = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.OptAnd1 = New System.Windows.Forms.RadioButton()
        Me.OptOr1 = New System.Windows.Forms.RadioButton()
        Me.OptAnd2 = New System.Windows.Forms.RadioButton()
        Me.OptOr2 = New System.Windows.Forms.RadioButton()
        Me.OptAnd3 = New System.Windows.Forms.RadioButton()
        Me.OptOr3 = New System.Windows.Forms.RadioButton()
        Me.OptAnd4 = New System.Windows.Forms.RadioButton()
        Me.OptOr4 = New System.Windows.Forms.RadioButton()
        Me.OptAnd5 = New System.Windows.Forms.RadioButton()
        Me.OptOr5 = New System.Windows.Forms.RadioButton()
        Me.OptAnd6 = New System.Windows.Forms.RadioButton()
        Me.OptOr6 = New System.Windows.Forms.RadioButton()
        Me.OptAnd7 = New System.Windows.Forms.RadioButton()
        Me.OptOr7 = New System.Windows.Forms.RadioButton()
        Me.OptAnd8 = New System.Windows.Forms.RadioButton()
        Me.OptOr8 = New System.Windows.Forms.RadioButton()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.CmdAdd = New System.Windows.Forms.Button()
        Me.Cmdremove = New System.Windows.Forms.Button()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.GroupBox25 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(175, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 45
        Me.Label2.Text = "Select Filter"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(36, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "Select Field"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(351, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 46
        Me.Label3.Text = "Select Value"
        '
        'CboValue8
        '
        Me.CboValue8.FormattingEnabled = True
        Me.CboValue8.Location = New System.Drawing.Point(6, 7)
        Me.CboValue8.Name = "CboValue8"
        Me.CboValue8.Size = New System.Drawing.Size(211, 21)
        Me.CboValue8.TabIndex = 78
        '
        'CboFilter8
        '
        Me.CboFilter8.FormattingEnabled = True
        Me.CboFilter8.Location = New System.Drawing.Point(149, 300)
        Me.CboFilter8.Name = "CboFilter8"
        Me.CboFilter8.Size = New System.Drawing.Size(121, 21)
        Me.CboFilter8.TabIndex = 77
        '
        'CboField8
        '
        Me.CboField8.FormattingEnabled = True
        Me.CboField8.Location = New System.Drawing.Point(13, 301)
        Me.CboField8.Name = "CboField8"
        Me.CboField8.Size = New System.Drawing.Size(121, 21)
        Me.CboField8.TabIndex = 76
        '
        'CboField1
        '
        Me.CboField1.FormattingEnabled = True
        Me.CboField1.Location = New System.Drawing.Point(13, 38)
        Me.CboField1.Name = "CboField1"
        Me.CboField1.Size = New System.Drawing.Size(121, 21)
        Me.CboField1.TabIndex = 48
        '
        'CboFilter1
        '
        Me.CboFilter1.FormattingEnabled = True
        Me.CboFilter1.Location = New System.Drawing.Point(149, 37)
        Me.CboFilter1.Name = "CboFilter1"
        Me.CboFilter1.Size = New System.Drawing.Size(121, 21)
        Me.CboFilter1.TabIndex = 49
        '
        'CboValue1
        '
        Me.CboValue1.FormattingEnabled = True
        Me.CboValue1.Location = New System.Drawing.Point(5, 8)
        Me.CboValue1.Name = "CboValue1"
        Me.CboValue1.Size = New System.Drawing.Size(211, 21)
        Me.CboValue1.TabIndex = 50
        '
        'CboValue7
        '
        Me.CboValue7.FormattingEnabled = True
        Me.CboValue7.Location = New System.Drawing.Point(5, 7)
        Me.CboValue7.Name = "CboValue7"
        Me.CboValue7.Size = New System.Drawing.Size(211, 21)
        Me.CboValue7.TabIndex = 74
        '
        'CboFilter7
        '
        Me.CboFilter7.FormattingEnabled = True
        Me.CboFilter7.Location = New System.Drawing.Point(149, 262)
        Me.CboFilter7.Name = "CboFilter7"
        Me.CboFilter7.Size = New System.Drawing.Size(121, 21)
        Me.CboFilter7.TabIndex = 73
        '
        'CboField7
        '
        Me.CboField7.FormattingEnabled = True
        Me.CboField7.Location = New System.Drawing.Point(13, 262)
        Me.CboField7.Name = "CboField7"
        Me.CboField7.Size = New System.Drawing.Size(121, 21)
        Me.CboField7.TabIndex = 72
        '
        'CboField2
        '
        Me.CboField2.FormattingEnabled = True
        Me.CboField2.Location = New System.Drawing.Point(13, 74)
        Me.CboField2.Name = "CboField2"
        Me.CboField2.Size = New System.Drawing.Size(121, 21)
        Me.CboField2.TabIndex = 52
        '
        'CboFilter2
        '
        Me.CboFilter2.FormattingEnabled = True
        Me.CboFilter2.Location = New System.Drawing.Point(149, 73)
        Me.CboFilter2.Name = "CboFilter2"
        Me.CboFilter2.Size = New System.Drawing.Size(121, 21)
        Me.CboFilter2.TabIndex = 53
        '
        'CboValue2
        '
        Me.CboValue2.FormattingEnabled = True
        Me.CboValue2.Location = New System.Drawing.Point(5, 8)
        Me.CboValue2.Name = "CboValue2"
        Me.CboValue2.Size = New System.Drawing.Size(211, 21)
        Me.CboValue2.TabIndex = 54
        '
        'CboValue6
        '
        Me.CboValue6.FormattingEnabled = True
        Me.CboValue6.Location = New System.Drawing.Point(5, 8)
        Me.CboValue6.Name = "CboValue6"
        Me.CboValue6.Size = New System.Drawing.Size(211, 21)
        Me.CboValue6.TabIndex = 70
        '
        'CboFilter6
        '
        Me.CboFilter6.FormattingEnabled = True
        Me.CboFilter6.Location = New System.Drawing.Point(149, 224)
        Me.CboFilter6.Name = "CboFilter6"
        Me.CboFilter6.Size = New System.Drawing.Size(121, 21)
        Me.CboFilter6.TabIndex = 69
        '
        'CboField6
        '
        Me.CboField6.FormattingEnabled = True
        Me.CboField6.Location = New System.Drawing.Point(13, 224)
        Me.CboField6.Name = "CboField6"
        Me.CboField6.Size = New System.Drawing.Size(121, 21)
        Me.CboField6.TabIndex = 68
        '
        'CboField3
        '
        Me.CboField3.FormattingEnabled = True
        Me.CboField3.Location = New System.Drawing.Point(13, 111)
        Me.CboField3.Name = "CboField3"
        Me.CboField3.Size = New System.Drawing.Size(121, 21)
        Me.CboField3.TabIndex = 56
        '
        'CboFilter3
        '
        Me.CboFilter3.FormattingEnabled = True
        Me.CboFilter3.Location = New System.Drawing.Point(149, 111)
        Me.CboFilter3.Name = "CboFilter3"
        Me.CboFilter3.Size = New System.Drawing.Size(121, 21)
        Me.CboFilter3.TabIndex = 57
        '
        'CboValue3
        '
        Me.CboValue3.FormattingEnabled = True
        Me.CboValue3.Location = New System.Drawing.Point(5, 7)
        Me.CboValue3.Name = "CboValue3"
        Me.CboValue3.Size = New System.Drawing.Size(211, 21)
        Me.CboValue3.TabIndex = 58
        '
        'CboValue5
        '
        Me.CboValue5.FormattingEnabled = True
        Me.CboValue5.Location = New System.Drawing.Point(5, 8)
        Me.CboValue5.Name = "CboValue5"
        Me.CboValue5.Size = New System.Drawing.Size(211, 21)
        Me.CboValue5.TabIndex = 66
        '
        'CboFilter5
        '
        Me.CboFilter5.FormattingEnabled = True
        Me.CboFilter5.Location = New System.Drawing.Point(149, 187)
        Me.CboFilter5.Name = "CboFilter5"
        Me.CboFilter5.Size = New System.Drawing.Size(121, 21)
        Me.CboFilter5.TabIndex = 65
        '
        'CboField5
        '
        Me.CboField5.FormattingEnabled = True
        Me.CboField5.Location = New System.Drawing.Point(13, 186)
        Me.CboField5.Name = "CboField5"
        Me.CboField5.Size = New System.Drawing.Size(121, 21)
        Me.CboField5.TabIndex = 64
        '
        'CboField4
        '
        Me.CboField4.FormattingEnabled = True
        Me.CboField4.Location = New System.Drawing.Point(13, 148)
        Me.CboField4.Name = "CboField4"
        Me.CboField4.Size = New System.Drawing.Size(121, 21)
        Me.CboField4.TabIndex = 60
        '
        'CboFilter4
        '
        Me.CboFilter4.FormattingEnabled = True
        Me.CboFilter4.Location = New System.Drawing.Point(149, 149)
        Me.CboFilter4.Name = "CboFilter4"
        Me.CboFilter4.Size = New System.Drawing.Size(121, 21)
        Me.CboFilter4.TabIndex = 61
        '
        'CboValue4
        '
        Me.CboValue4.FormattingEnabled = True
        Me.CboValue4.Location = New System.Drawing.Point(5, 8)
        Me.CboValue4.Name = "CboValue4"
        Me.CboValue4.Size = New System.Drawing.Size(211, 21)
        Me.CboValue4.TabIndex = 62
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CboValue1)
        Me.GroupBox1.Location = New System.Drawing.Point(289, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(225, 31)
        Me.GroupBox1.TabIndex = 80
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox2.Location = New System.Drawing.Point(289, 29)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(225, 31)
        Me.GroupBox2.TabIndex = 81
        Me.GroupBox2.TabStop = False
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2.Location = New System.Drawing.Point(114, 8)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(102, 20)
        Me.DateTimePicker2.TabIndex = 10
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(6, 8)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(102, 20)
        Me.DateTimePicker1.TabIndex = 9
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.DateTimePicker3)
        Me.GroupBox3.Controls.Add(Me.DateTimePicker4)
        Me.GroupBox3.Location = New System.Drawing.Point(289, 66)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(225, 31)
        Me.GroupBox3.TabIndex = 83
        Me.GroupBox3.TabStop = False
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker3.Location = New System.Drawing.Point(114, 8)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Size = New System.Drawing.Size(102, 20)
        Me.DateTimePicker3.TabIndex = 10
        '
        'DateTimePicker4
        '
        Me.DateTimePicker4.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker4.Location = New System.Drawing.Point(6, 8)
        Me.DateTimePicker4.Name = "DateTimePicker4"
        Me.DateTimePicker4.Size = New System.Drawing.Size(102, 20)
        Me.DateTimePicker4.TabIndex = 9
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.CboValue2)
        Me.GroupBox4.Location = New System.Drawing.Point(289, 65)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(225, 31)
        Me.GroupBox4.TabIndex = 82
        Me.GroupBox4.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.DateTimePicker5)
        Me.GroupBox5.Controls.Add(Me.DateTimePicker6)
        Me.GroupBox5.Location = New System.Drawing.Point(289, 103)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(225, 31)
        Me.GroupBox5.TabIndex = 85
        Me.GroupBox5.TabStop = False
        '
        'DateTimePicker5
        '
        Me.DateTimePicker5.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker5.Location = New System.Drawing.Point(114, 8)
        Me.DateTimePicker5.Name = "DateTimePicker5"
        Me.DateTimePicker5.Size = New System.Drawing.Size(102, 20)
        Me.DateTimePicker5.TabIndex = 10
        '
        'DateTimePicker6
        '
        Me.DateTimePicker6.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker6.Location = New System.Drawing.Point(6, 8)
        Me.DateTimePicker6.Name = "DateTimePicker6"
        Me.DateTimePicker6.Size = New System.Drawing.Size(102, 20)
        Me.DateTimePicker6.TabIndex = 9
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.CboValue3)
        Me.GroupBox6.Location = New System.Drawing.Point(289, 104)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(225, 31)
        Me.GroupBox6.TabIndex = 84
        Me.GroupBox6.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.DateTimePicker7)
        Me.GroupBox7.Controls.Add(Me.DateTimePicker8)
        Me.GroupBox7.Location = New System.Drawing.Point(289, 141)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(225, 31)
        Me.GroupBox7.TabIndex = 87
        Me.GroupBox7.TabStop = False
        '
        'DateTimePicker7
        '
        Me.DateTimePicker7.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker7.Location = New System.Drawing.Point(114, 8)
        Me.DateTimePicker7.Name = "DateTimePicker7"
        Me.DateTimePicker7.Size = New System.Drawing.Size(102, 20)
        Me.DateTimePicker7.TabIndex = 10
        '
        'DateTimePicker8
        '
        Me.DateTimePicker8.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker8.Location = New System.Drawing.Point(6, 8)
        Me.DateTimePicker8.Name = "DateTimePicker8"
        Me.DateTimePicker8.Size = New System.Drawing.Size(102, 20)
        Me.DateTimePicker8.TabIndex = 9
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.CboValue4)
        Me.GroupBox8.Location = New System.Drawing.Point(289, 142)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(225, 31)
        Me.GroupBox8.TabIndex = 86
        Me.GroupBox8.TabStop = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.DateTimePicker9)
        Me.GroupBox9.Controls.Add(Me.DateTimePicker10)
        Me.GroupBox9.Location = New System.Drawing.Point(289, 179)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(225, 31)
        Me.GroupBox9.TabIndex = 89
        Me.GroupBox9.TabStop = False
        '
        'DateTimePicker9
        '
        Me.DateTimePicker9.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker9.Location = New System.Drawing.Point(114, 8)
        Me.DateTimePicker9.Name = "DateTimePicker9"
        Me.DateTimePicker9.Size = New System.Drawing.Size(102, 20)
        Me.DateTimePicker9.TabIndex = 10
        '
        'DateTimePicker10
        '
        Me.DateTimePicker10.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker10.Location = New System.Drawing.Point(6, 8)
        Me.DateTimePicker10.Name = "DateTimePicker10"
        Me.DateTimePicker10.Size = New System.Drawing.Size(102, 20)
        Me.DateTimePicker10.TabIndex = 9
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.CboValue5)
        Me.GroupBox10.Location = New System.Drawing.Point(289, 180)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(225, 31)
        Me.GroupBox10.TabIndex = 88
        Me.GroupBox10.TabStop = False
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.DateTimePicker11)
        Me.GroupBox11.Controls.Add(Me.DateTimePicker12)
        Me.GroupBox11.Location = New System.Drawing.Point(289, 217)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(225, 31)
        Me.GroupBox11.TabIndex = 91
        Me.GroupBox11.TabStop = False
        '
        'DateTimePicker11
        '
        Me.DateTimePicker11.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker11.Location = New System.Drawing.Point(114, 8)
        Me.DateTimePicker11.Name = "DateTimePicker11"
        Me.DateTimePicker11.Size = New System.Drawing.Size(102, 20)
        Me.DateTimePicker11.TabIndex = 10
        '
        'DateTimePicker12
        '
        Me.DateTimePicker12.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker12.Location = New System.Drawing.Point(6, 8)
        Me.DateTimePicker12.Name = "DateTimePicker12"
        Me.DateTimePicker12.Size = New System.Drawing.Size(102, 20)
        Me.DateTimePicker12.TabIndex = 9
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.CboValue6)
        Me.GroupBox12.Location = New System.Drawing.Point(289, 218)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(225, 31)
        Me.GroupBox12.TabIndex = 90
        Me.GroupBox12.TabStop = False
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.DateTimePicker13)
        Me.GroupBox13.Controls.Add(Me.DateTimePicker14)
        Me.GroupBox13.Location = New System.Drawing.Point(289, 255)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(225, 31)
        Me.GroupBox13.TabIndex = 93
        Me.GroupBox13.TabStop = False
        '
        'DateTimePicker13
        '
        Me.DateTimePicker13.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker13.Location = New System.Drawing.Point(114, 8)
        Me.DateTimePicker13.Name = "DateTimePicker13"
        Me.DateTimePicker13.Size = New System.Drawing.Size(102, 20)
        Me.DateTimePicker13.TabIndex = 10
        '
        'DateTimePicker14
        '
        Me.DateTimePicker14.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker14.Location = New System.Drawing.Point(6, 8)
        Me.DateTimePicker14.Name = "DateTimePicker14"
        Me.DateTimePicker14.Size = New System.Drawing.Size(102, 20)
        Me.DateTimePicker14.TabIndex = 9
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.CboValue7)
        Me.GroupBox14.Location = New System.Drawing.Point(289, 256)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(225, 31)
        Me.GroupBox14.TabIndex = 92
        Me.GroupBox14.TabStop = False
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.DateTimePicker15)
        Me.GroupBox15.Controls.Add(Me.DateTimePicker16)
        Me.GroupBox15.Location = New System.Drawing.Point(289, 293)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(225, 31)
        Me.GroupBox15.TabIndex = 95
        Me.GroupBox15.TabStop = False
        '
        'DateTimePicker15
        '
        Me.DateTimePicker15.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker15.Location = New System.Drawing.Point(114, 8)
        Me.DateTimePicker15.Name = "DateTimePicker15"
        Me.DateTimePicker15.Size = New System.Drawing.Size(102, 20)
        Me.DateTimePicker15.TabIndex = 10
        '
        'DateTimePicker16
        '
        Me.DateTimePicker16.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker16.Location = New System.Drawing.Point(6, 8)
        Me.DateTimePicker16.Name = "DateTimePicker16"
        Me.DateTimePicker16.Size = New System.Drawing.Size(102, 20)
        Me.DateTimePicker16.TabIndex = 9
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.CboValue8)
        Me.GroupBox16.Location = New System.Drawing.Point(289, 294)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(225, 31)
        Me.GroupBox16.TabIndex = 94
        Me.GroupBox16.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(541, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 13)
        Me.Label4.TabIndex = 96
        Me.Label4.Text = "Condition"
        '
        'OptAnd1
        '
        Me.OptAnd1.AutoSize = True
        Me.OptAnd1.Checked = True
        Me.OptAnd1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.OptAnd1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptAnd1.Location = New System.Drawing.Point(13, 10)
        Me.OptAnd1.Name = "OptAnd1"
        Me.OptAnd1.Size = New System.Drawing.Size(44, 17)
        Me.OptAnd1.TabIndex = 97
        Me.OptAnd1.TabStop = True
        Me.OptAnd1.Text = "And"
        Me.OptAnd1.UseVisualStyleBackColor = True
        '
        'OptOr1
        '
        Me.OptOr1.AutoSize = True
        Me.OptOr1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.OptOr1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptOr1.Location = New System.Drawing.Point(63, 10)
        Me.OptOr1.Name = "OptOr1"
        Me.OptOr1.Size = New System.Drawing.Size(36, 17)
        Me.OptOr1.TabIndex = 98
        Me.OptOr1.Text = "Or"
        Me.OptOr1.UseVisualStyleBackColor = True
        '
        'OptAnd2
        '
        Me.OptAnd2.AutoSize = True
        Me.OptAnd2.Checked = True
        Me.OptAnd2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.OptAnd2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptAnd2.Location = New System.Drawing.Point(13, 10)
        Me.OptAnd2.Name = "OptAnd2"
        Me.OptAnd2.Size = New System.Drawing.Size(44, 17)
        Me.OptAnd2.TabIndex = 99
        Me.OptAnd2.TabStop = True
        Me.OptAnd2.Text = "And"
        Me.OptAnd2.UseVisualStyleBackColor = True
        '
        'OptOr2
        '
        Me.OptOr2.AutoSize = True
        Me.OptOr2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.OptOr2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptOr2.Location = New System.Drawing.Point(63, 10)
        Me.OptOr2.Name = "OptOr2"
        Me.OptOr2.Size = New System.Drawing.Size(36, 17)
        Me.OptOr2.TabIndex = 100
        Me.OptOr2.Text = "Or"
        Me.OptOr2.UseVisualStyleBackColor = True
        '
        'OptAnd3
        '
        Me.OptAnd3.AutoSize = True
        Me.OptAnd3.Checked = True
        Me.OptAnd3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.OptAnd3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptAnd3.Location = New System.Drawing.Point(13, 10)
        Me.OptAnd3.Name = "OptAnd3"
        Me.OptAnd3.Size = New System.Drawing.Size(44, 17)
        Me.OptAnd3.TabIndex = 101
        Me.OptAnd3.TabStop = True
        Me.OptAnd3.Text = "And"
        Me.OptAnd3.UseVisualStyleBackColor = True
        '
        'OptOr3
        '
        Me.OptOr3.AutoSize = True
        Me.OptOr3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.OptOr3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptOr3.Location = New System.Drawing.Point(63, 10)
        Me.OptOr3.Name = "OptOr3"
        Me.OptOr3.Size = New System.Drawing.Size(36, 17)
        Me.OptOr3.TabIndex = 102
        Me.OptOr3.Text = "Or"
        Me.OptOr3.UseVisualStyleBackColor = True
        '
        'OptAnd4
        '
        Me.OptAnd4.AutoSize = True
        Me.OptAnd4.Checked = True
        Me.OptAnd4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.OptAnd4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptAnd4.Location = New System.Drawing.Point(13, 10)
        Me.OptAnd4.Name = "OptAnd4"
        Me.OptAnd4.Size = New System.Drawing.Size(44, 17)
        Me.OptAnd4.TabIndex = 103
        Me.OptAnd4.TabStop = True
        Me.OptAnd4.Text = "And"
        Me.OptAnd4.UseVisualStyleBackColor = True
        '
        'OptOr4
        '
        Me.OptOr4.AutoSize = True
        Me.OptOr4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.OptOr4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptOr4.Location = New System.Drawing.Point(63, 10)
        Me.OptOr4.Name = "OptOr4"
        Me.OptOr4.Size = New System.Drawing.Size(36, 17)
        Me.OptOr4.TabIndex = 104
        Me.OptOr4.Text = "Or"
        Me.OptOr4.UseVisualStyleBackColor = True
        '
        'OptAnd5
        '
        Me.OptAnd5.AutoSize = True
        Me.OptAnd5.Checked = True
        Me.OptAnd5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.OptAnd5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptAnd5.Location = New System.Drawing.Point(13, 10)
        Me.OptAnd5.Name = "OptAnd5"
        Me.OptAnd5.Size = New System.Drawing.Size(44, 17)
        Me.OptAnd5.TabIndex = 105
        Me.OptAnd5.TabStop = True
        Me.OptAnd5.Text = "And"
        Me.OptAnd5.UseVisualStyleBackColor = True
        '
        'OptOr5
        '
        Me.OptOr5.AutoSize = True
        Me.OptOr5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.OptOr5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptOr5.Location = New System.Drawing.Point(63, 10)
        Me.OptOr5.Name = "OptOr5"
        Me.OptOr5.Size = New System.Drawing.Size(36, 17)
        Me.OptOr5.TabIndex = 106
        Me.OptOr5.Text = "Or"
        Me.OptOr5.UseVisualStyleBackColor = True
        '
        'OptAnd6
        '
        Me.OptAnd6.AutoSize = True
        Me.OptAnd6.Checked = True
        Me.OptAnd6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.OptAnd6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptAnd6.Location = New System.Drawing.Point(13, 10)
        Me.OptAnd6.Name = "OptAnd6"
        Me.OptAnd6.Size = New System.Drawing.Size(44, 17)
        Me.OptAnd6.TabIndex = 107
        Me.OptAnd6.TabStop = True
        Me.OptAnd6.Text = "And"
        Me.OptAnd6.UseVisualStyleBackColor = True
        '
        'OptOr6
        '
        Me.OptOr6.AutoSize = True
        Me.OptOr6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.OptOr6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptOr6.Location = New System.Drawing.Point(63, 10)
        Me.OptOr6.Name = "OptOr6"
        Me.OptOr6.Size = New System.Drawing.Size(36, 17)
        Me.OptOr6.TabIndex = 108
        Me.OptOr6.Text = "Or"
        Me.OptOr6.UseVisualStyleBackColor = True
        '
        'OptAnd7
        '
        Me.OptAnd7.AutoSize = True
        Me.OptAnd7.Checked = True
        Me.OptAnd7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.OptAnd7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptAnd7.Location = New System.Drawing.Point(13, 10)
        Me.OptAnd7.Name = "OptAnd7"
        Me.OptAnd7.Size = New System.Drawing.Size(44, 17)
        Me.OptAnd7.TabIndex = 109
        Me.OptAnd7.TabStop = True
        Me.OptAnd7.Text = "And"
        Me.OptAnd7.UseVisualStyleBackColor = True
        '
        'OptOr7
        '
        Me.OptOr7.AutoSize = True
        Me.OptOr7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.OptOr7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptOr7.Location = New System.Drawing.Point(63, 10)
        Me.OptOr7.Name = "OptOr7"
        Me.OptOr7.Size = New System.Drawing.Size(36, 17)
        Me.OptOr7.TabIndex = 110
        Me.OptOr7.Text = "Or"
        Me.OptOr7.UseVisualStyleBackColor = True
        '
        'OptAnd8
        '
        Me.OptAnd8.AutoSize = True
        Me.OptAnd8.Checked = True
        Me.OptAnd8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.OptAnd8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptAnd8.Location = New System.Drawing.Point(13, 10)
        Me.OptAnd8.Name = "OptAnd8"
        Me.OptAnd8.Size = New System.Drawing.Size(44, 17)
        Me.OptAnd8.TabIndex = 111
        Me.OptAnd8.TabStop = True
        Me.OptAnd8.Text = "And"
        Me.OptAnd8.UseVisualStyleBackColor = True
        '
        'OptOr8
        '
        Me.OptOr8.AutoSize = True
        Me.OptOr8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.OptOr8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptOr8.Location = New System.Drawing.Point(63, 10)
        Me.OptOr8.Name = "OptOr8"
        Me.OptOr8.Size = New System.Drawing.Size(36, 17)
        Me.OptOr8.TabIndex = 112
        Me.OptOr8.Text = "Or"
        Me.OptOr8.UseVisualStyleBackColor = True
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.GroupBox25)
        Me.GroupBox17.Controls.Add(Me.GroupBox18)
        Me.GroupBox17.Controls.Add(Me.GroupBox24)
        Me.GroupBox17.Controls.Add(Me.CboFilter1)
        Me.GroupBox17.Controls.Add(Me.GroupBox23)
        Me.GroupBox17.Controls.Add(Me.GroupBox22)
        Me.GroupBox17.Controls.Add(Me.GroupBox21)
        Me.GroupBox17.Controls.Add(Me.GroupBox20)
        Me.GroupBox17.Controls.Add(Me.GroupBox19)
        Me.GroupBox17.Controls.Add(Me.Label4)
        Me.GroupBox17.Controls.Add(Me.CboFilter4)
        Me.GroupBox17.Controls.Add(Me.Label2)
        Me.GroupBox17.Controls.Add(Me.CboField4)
        Me.GroupBox17.Controls.Add(Me.Label1)
        Me.GroupBox17.Controls.Add(Me.CboField5)
        Me.GroupBox17.Controls.Add(Me.Label3)
        Me.GroupBox17.Controls.Add(Me.CboFilter5)
        Me.GroupBox17.Controls.Add(Me.CboFilter8)
        Me.GroupBox17.Controls.Add(Me.CboFilter3)
        Me.GroupBox17.Controls.Add(Me.CboField8)
        Me.GroupBox17.Controls.Add(Me.CboField3)
        Me.GroupBox17.Controls.Add(Me.CboField1)
        Me.GroupBox17.Controls.Add(Me.CboField6)
        Me.GroupBox17.Controls.Add(Me.CboFilter6)
        Me.GroupBox17.Controls.Add(Me.CboFilter7)
        Me.GroupBox17.Controls.Add(Me.CboFilter2)
        Me.GroupBox17.Controls.Add(Me.CboField7)
        Me.GroupBox17.Controls.Add(Me.CboField2)
        Me.GroupBox17.Controls.Add(Me.GroupBox1)
        Me.GroupBox17.Controls.Add(Me.GroupBox4)
        Me.GroupBox17.Controls.Add(Me.GroupBox6)
        Me.GroupBox17.Controls.Add(Me.GroupBox8)
        Me.GroupBox17.Controls.Add(Me.GroupBox10)
        Me.GroupBox17.Controls.Add(Me.GroupBox12)
        Me.GroupBox17.Controls.Add(Me.GroupBox14)
        Me.GroupBox17.Controls.Add(Me.GroupBox16)
        Me.GroupBox17.Controls.Add(Me.GroupBox2)
        Me.GroupBox17.Controls.Add(Me.GroupBox3)
        Me.GroupBox17.Controls.Add(Me.GroupBox5)
        Me.GroupBox17.Controls.Add(Me.GroupBox7)
        Me.GroupBox17.Controls.Add(Me.GroupBox9)
        Me.GroupBox17.Controls.Add(Me.GroupBox11)
        Me.GroupBox17.Controls.Add(Me.GroupBox13)
        Me.GroupBox17.Controls.Add(Me.GroupBox15)
        Me.GroupBox17.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(637, 332)
        Me.GroupBox17.TabIndex = 113
        Me.GroupBox17.TabStop = False
        '
        'CmdAdd
        '
        Me.CmdAdd.Location = New System.Drawing.Point(158, 335)
        Me.CmdAdd.Name = "CmdAdd"
        Me.CmdAdd.Size = New System.Drawing.Size(75, 23)
        Me.CmdAdd.TabIndex = 115
        Me.CmdAdd.Text = "&Add Level"
        Me.CmdAdd.UseVisualStyleBackColor = True
        Me.CmdAdd.Visible = False
        '
        'Cmdremove
        '
        Me.Cmdremove.Location = New System.Drawing.Point(239, 335)
        Me.Cmdremove.Name = "Cmdremove"
        Me.Cmdremove.Size = New System.Drawing.Size(75, 23)
        Me.Cmdremove.TabIndex = 116
        Me.Cmdremove.Text = "&Remove Level"
        Me.Cmdremove.UseVisualStyleBackColor = True
        Me.Cmdremove.Visible = False
        '
        'buttonOK
        '
        Me.buttonOK.Location = New System.Drawing.Point(403, 335)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(75, 23)
        Me.buttonOK.TabIndex = 117
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.Location = New System.Drawing.Point(483, 335)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(75, 23)
        Me.buttonCancel.TabIndex = 118
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'buttonHelp
        '
        Me.buttonHelp.Location = New System.Drawing.Point(562, 335)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(75, 23)
        Me.buttonHelp.TabIndex = 119
        Me.buttonHelp.Text = "&Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.OptAnd1)
        Me.GroupBox18.Controls.Add(Me.OptOr1)
        Me.GroupBox18.Location = New System.Drawing.Point(520, 29)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(111, 31)
        Me.GroupBox18.TabIndex = 120
        Me.GroupBox18.TabStop = False
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.OptAnd2)
        Me.GroupBox19.Controls.Add(Me.OptOr2)
        Me.GroupBox19.Location = New System.Drawing.Point(520, 65)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(111, 31)
        Me.GroupBox19.TabIndex = 121
        Me.GroupBox19.TabStop = False
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.OptAnd3)
        Me.GroupBox20.Controls.Add(Me.OptOr3)
        Me.GroupBox20.Location = New System.Drawing.Point(520, 104)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(111, 31)
        Me.GroupBox20.TabIndex = 122
        Me.GroupBox20.TabStop = False
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.OptAnd4)
        Me.GroupBox21.Controls.Add(Me.OptOr4)
        Me.GroupBox21.Location = New System.Drawing.Point(520, 142)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(111, 31)
        Me.GroupBox21.TabIndex = 123
        Me.GroupBox21.TabStop = False
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.OptAnd5)
        Me.GroupBox22.Controls.Add(Me.OptOr5)
        Me.GroupBox22.Location = New System.Drawing.Point(520, 180)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(111, 31)
        Me.GroupBox22.TabIndex = 124
        Me.GroupBox22.TabStop = False
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.OptAnd6)
        Me.GroupBox23.Controls.Add(Me.OptOr6)
        Me.GroupBox23.Location = New System.Drawing.Point(520, 218)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(111, 31)
        Me.GroupBox23.TabIndex = 125
        Me.GroupBox23.TabStop = False
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.OptAnd7)
        Me.GroupBox24.Controls.Add(Me.OptOr7)
        Me.GroupBox24.Location = New System.Drawing.Point(520, 256)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(111, 31)
        Me.GroupBox24.TabIndex = 126
        Me.GroupBox24.TabStop = False
        '
        'GroupBox25
        '
        Me.GroupBox25.Controls.Add(Me.OptOr8)
        Me.GroupBox25.Controls.Add(Me.OptAnd8)
        Me.GroupBox25.Location = New System.Drawing.Point(520, 293)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(111, 31)
        Me.GroupBox25.TabIndex = 127
        Me.GroupBox25.TabStop = False
        '
        'Frm_ExtractCol_Condition
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(639, 361)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.Cmdremove)
        Me.Controls.Add(Me.CmdAdd)
        Me.Controls.Add(Me.GroupBox17)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_ExtractCol_Condition"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Extract Column Condition"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox23.PerformLayout()
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
