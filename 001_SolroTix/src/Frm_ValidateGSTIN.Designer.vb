Partial Class Frm_ValidateGSTIN
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ValidateGSTIN))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Rb_Single = New System.Windows.Forms.RadioButton()
        Me.Rb_Details = New System.Windows.Forms.RadioButton()
        Me.Rb_Multiple = New System.Windows.Forms.RadioButton()
        Me.Grp_GSTIN = New System.Windows.Forms.GroupBox()
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.Chk_ShowStateCode = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Rb_All_Assess_Type = New System.Windows.Forms.RadioButton()
        Me.Rb_Select_Assess_Type = New System.Windows.Forms.RadioButton()
        Me.Rb_Select_StateCode = New System.Windows.Forms.RadioButton()
        Me.Rb_All_StateCode = New System.Windows.Forms.RadioButton()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Chk_TemporaryID = New System.Windows.Forms.CheckBox()
        Me.Chk_TaxReturnPreparer = New System.Windows.Forms.CheckBox()
        Me.Chk_OtherNotofiedPersons = New System.Windows.Forms.CheckBox()
        Me.Chk_UnBodies = New System.Windows.Forms.CheckBox()
        Me.Chk_NonResidentForeigntaxpayers = New System.Windows.Forms.CheckBox()
        Me.Chk_TaxDeductor = New System.Windows.Forms.CheckBox()
        Me.Chk_TaxCollector = New System.Windows.Forms.CheckBox()
        Me.Chk_InputServiceDistributor = New System.Windows.Forms.CheckBox()
        Me.Chk_Normal = New System.Windows.Forms.CheckBox()
        Me.Cbo_StateCode = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Cbo_GSTINField = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Cbo_SelectColumn = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Txt_GSTINValue = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Rb_Valid = New System.Windows.Forms.RadioButton()
        Me.Rb_Invalid = New System.Windows.Forms.RadioButton()
        Me.Rb_Both = New System.Windows.Forms.RadioButton()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.Chk_TrimAndCleanColumns = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.Grp_GSTIN.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Grp_ResultOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Rb_Single)
        Me.GroupBox1.Controls.Add(Me.Rb_Details)
        Me.GroupBox1.Controls.Add(Me.Rb_Multiple)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(461, 59)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Option to Validate :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(28, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "STEP 1:"
        '
        'Rb_Single
        '
        Me.Rb_Single.AutoSize = True
        Me.Rb_Single.Location = New System.Drawing.Point(208, 26)
        Me.Rb_Single.Name = "Rb_Single"
        Me.Rb_Single.Size = New System.Drawing.Size(54, 17)
        Me.Rb_Single.TabIndex = 1
        Me.Rb_Single.Text = "Single"
        Me.Rb_Single.UseVisualStyleBackColor = True
        '
        'Rb_Details
        '
        Me.Rb_Details.AutoSize = True
        Me.Rb_Details.Checked = True
        Me.Rb_Details.Location = New System.Drawing.Point(104, 26)
        Me.Rb_Details.Name = "Rb_Details"
        Me.Rb_Details.Size = New System.Drawing.Size(64, 17)
        Me.Rb_Details.TabIndex = 3
        Me.Rb_Details.TabStop = True
        Me.Rb_Details.Text = "Detailed"
        Me.Rb_Details.UseVisualStyleBackColor = True
        '
        'Rb_Multiple
        '
        Me.Rb_Multiple.AutoSize = True
        Me.Rb_Multiple.Location = New System.Drawing.Point(319, 26)
        Me.Rb_Multiple.Name = "Rb_Multiple"
        Me.Rb_Multiple.Size = New System.Drawing.Size(61, 17)
        Me.Rb_Multiple.TabIndex = 2
        Me.Rb_Multiple.Text = "Multiple"
        Me.Rb_Multiple.UseVisualStyleBackColor = True
        '
        'Grp_GSTIN
        '
        Me.Grp_GSTIN.Controls.Add(Me.Chk_TrimAndCleanColumns)
        Me.Grp_GSTIN.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.Grp_GSTIN.Controls.Add(Me.Lst_SelInputFld)
        Me.Grp_GSTIN.Controls.Add(Me.Chk_ShowStateCode)
        Me.Grp_GSTIN.Controls.Add(Me.GroupBox7)
        Me.Grp_GSTIN.Controls.Add(Me.Rb_Select_StateCode)
        Me.Grp_GSTIN.Controls.Add(Me.Rb_All_StateCode)
        Me.Grp_GSTIN.Controls.Add(Me.Chk_SelectAll)
        Me.Grp_GSTIN.Controls.Add(Me.GroupBox6)
        Me.Grp_GSTIN.Controls.Add(Me.Label28)
        Me.Grp_GSTIN.Controls.Add(Me.Cbo_GSTINField)
        Me.Grp_GSTIN.Controls.Add(Me.Label31)
        Me.Grp_GSTIN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grp_GSTIN.Location = New System.Drawing.Point(11, 85)
        Me.Grp_GSTIN.Name = "Grp_GSTIN"
        Me.Grp_GSTIN.Size = New System.Drawing.Size(461, 315)
        Me.Grp_GSTIN.TabIndex = 40
        Me.Grp_GSTIN.TabStop = False
        Me.Grp_GSTIN.Text = "GSTIN Validation (Based on Check Digit / Format) :"
        '
        'Chk_LstSelFldSelAll
        '
        Me.Chk_LstSelFldSelAll.AutoSize = True
        Me.Chk_LstSelFldSelAll.Location = New System.Drawing.Point(303, 55)
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.Size = New System.Drawing.Size(63, 17)
        Me.Chk_LstSelFldSelAll.TabIndex = 50
        Me.Chk_LstSelFldSelAll.Text = "ChkBox"
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        Me.Chk_LstSelFldSelAll.Visible = False
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.FormattingEnabled = True
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(303, 78)
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(67, 4)
        Me.Lst_SelInputFld.TabIndex = 49
        Me.Lst_SelInputFld.Visible = False
        '
        'Chk_ShowStateCode
        '
        Me.Chk_ShowStateCode.AutoSize = True
        Me.Chk_ShowStateCode.Location = New System.Drawing.Point(50, 286)
        Me.Chk_ShowStateCode.Name = "Chk_ShowStateCode"
        Me.Chk_ShowStateCode.Size = New System.Drawing.Size(131, 17)
        Me.Chk_ShowStateCode.TabIndex = 48
        Me.Chk_ShowStateCode.Text = "Display Name of State"
        Me.Chk_ShowStateCode.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Rb_All_Assess_Type)
        Me.GroupBox7.Controls.Add(Me.Rb_Select_Assess_Type)
        Me.GroupBox7.Location = New System.Drawing.Point(50, 94)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(378, 37)
        Me.GroupBox7.TabIndex = 47
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Assessee Type"
        '
        'Rb_All_Assess_Type
        '
        Me.Rb_All_Assess_Type.AutoSize = True
        Me.Rb_All_Assess_Type.Location = New System.Drawing.Point(126, 13)
        Me.Rb_All_Assess_Type.Name = "Rb_All_Assess_Type"
        Me.Rb_All_Assess_Type.Size = New System.Drawing.Size(36, 17)
        Me.Rb_All_Assess_Type.TabIndex = 44
        Me.Rb_All_Assess_Type.TabStop = True
        Me.Rb_All_Assess_Type.Text = "All"
        Me.Rb_All_Assess_Type.UseVisualStyleBackColor = True
        '
        'Rb_Select_Assess_Type
        '
        Me.Rb_Select_Assess_Type.AutoSize = True
        Me.Rb_Select_Assess_Type.Location = New System.Drawing.Point(188, 12)
        Me.Rb_Select_Assess_Type.Name = "Rb_Select_Assess_Type"
        Me.Rb_Select_Assess_Type.Size = New System.Drawing.Size(55, 17)
        Me.Rb_Select_Assess_Type.TabIndex = 45
        Me.Rb_Select_Assess_Type.TabStop = True
        Me.Rb_Select_Assess_Type.Text = "Select"
        Me.Rb_Select_Assess_Type.UseVisualStyleBackColor = True
        '
        'Rb_Select_StateCode
        '
        Me.Rb_Select_StateCode.AutoSize = True
        Me.Rb_Select_StateCode.Location = New System.Drawing.Point(238, 67)
        Me.Rb_Select_StateCode.Name = "Rb_Select_StateCode"
        Me.Rb_Select_StateCode.Size = New System.Drawing.Size(55, 17)
        Me.Rb_Select_StateCode.TabIndex = 43
        Me.Rb_Select_StateCode.TabStop = True
        Me.Rb_Select_StateCode.Text = "Select"
        Me.Rb_Select_StateCode.UseVisualStyleBackColor = True
        '
        'Rb_All_StateCode
        '
        Me.Rb_All_StateCode.AutoSize = True
        Me.Rb_All_StateCode.Checked = True
        Me.Rb_All_StateCode.Location = New System.Drawing.Point(176, 66)
        Me.Rb_All_StateCode.Name = "Rb_All_StateCode"
        Me.Rb_All_StateCode.Size = New System.Drawing.Size(36, 17)
        Me.Rb_All_StateCode.TabIndex = 42
        Me.Rb_All_StateCode.TabStop = True
        Me.Rb_All_StateCode.Text = "All"
        Me.Rb_All_StateCode.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(353, 284)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 40
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Chk_TemporaryID)
        Me.GroupBox6.Controls.Add(Me.Chk_TaxReturnPreparer)
        Me.GroupBox6.Controls.Add(Me.Chk_OtherNotofiedPersons)
        Me.GroupBox6.Controls.Add(Me.Chk_UnBodies)
        Me.GroupBox6.Controls.Add(Me.Chk_NonResidentForeigntaxpayers)
        Me.GroupBox6.Controls.Add(Me.Chk_TaxDeductor)
        Me.GroupBox6.Controls.Add(Me.Chk_TaxCollector)
        Me.GroupBox6.Controls.Add(Me.Chk_InputServiceDistributor)
        Me.GroupBox6.Controls.Add(Me.Chk_Normal)
        Me.GroupBox6.Controls.Add(Me.Cbo_StateCode)
        Me.GroupBox6.Location = New System.Drawing.Point(50, 145)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(376, 136)
        Me.GroupBox6.TabIndex = 39
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Dealer Type"
        '
        'Chk_TemporaryID
        '
        Me.Chk_TemporaryID.AutoSize = True
        Me.Chk_TemporaryID.Location = New System.Drawing.Point(228, 86)
        Me.Chk_TemporaryID.Name = "Chk_TemporaryID"
        Me.Chk_TemporaryID.Size = New System.Drawing.Size(90, 17)
        Me.Chk_TemporaryID.TabIndex = 11
        Me.Chk_TemporaryID.Text = "Temporary ID"
        Me.Chk_TemporaryID.UseVisualStyleBackColor = True
        '
        'Chk_TaxReturnPreparer
        '
        Me.Chk_TaxReturnPreparer.AutoSize = True
        Me.Chk_TaxReturnPreparer.Location = New System.Drawing.Point(228, 66)
        Me.Chk_TaxReturnPreparer.Name = "Chk_TaxReturnPreparer"
        Me.Chk_TaxReturnPreparer.Size = New System.Drawing.Size(122, 17)
        Me.Chk_TaxReturnPreparer.TabIndex = 10
        Me.Chk_TaxReturnPreparer.Text = "Tax Return Preparer"
        Me.Chk_TaxReturnPreparer.UseVisualStyleBackColor = True
        '
        'Chk_OtherNotofiedPersons
        '
        Me.Chk_OtherNotofiedPersons.AutoSize = True
        Me.Chk_OtherNotofiedPersons.Location = New System.Drawing.Point(36, 85)
        Me.Chk_OtherNotofiedPersons.Name = "Chk_OtherNotofiedPersons"
        Me.Chk_OtherNotofiedPersons.Size = New System.Drawing.Size(132, 17)
        Me.Chk_OtherNotofiedPersons.TabIndex = 9
        Me.Chk_OtherNotofiedPersons.Text = "Other Notified Persons"
        Me.Chk_OtherNotofiedPersons.UseVisualStyleBackColor = True
        '
        'Chk_UnBodies
        '
        Me.Chk_UnBodies.AutoSize = True
        Me.Chk_UnBodies.Location = New System.Drawing.Point(228, 44)
        Me.Chk_UnBodies.Name = "Chk_UnBodies"
        Me.Chk_UnBodies.Size = New System.Drawing.Size(138, 17)
        Me.Chk_UnBodies.TabIndex = 7
        Me.Chk_UnBodies.Text = "UN Bodies / Embassies"
        Me.Chk_UnBodies.UseVisualStyleBackColor = True
        '
        'Chk_NonResidentForeigntaxpayers
        '
        Me.Chk_NonResidentForeigntaxpayers.AutoSize = True
        Me.Chk_NonResidentForeigntaxpayers.Location = New System.Drawing.Point(35, 108)
        Me.Chk_NonResidentForeigntaxpayers.Name = "Chk_NonResidentForeigntaxpayers"
        Me.Chk_NonResidentForeigntaxpayers.Size = New System.Drawing.Size(177, 17)
        Me.Chk_NonResidentForeigntaxpayers.TabIndex = 6
        Me.Chk_NonResidentForeigntaxpayers.Text = "Non Resident Foreign taxpayers"
        Me.Chk_NonResidentForeigntaxpayers.UseVisualStyleBackColor = True
        '
        'Chk_TaxDeductor
        '
        Me.Chk_TaxDeductor.AutoSize = True
        Me.Chk_TaxDeductor.Location = New System.Drawing.Point(36, 64)
        Me.Chk_TaxDeductor.Name = "Chk_TaxDeductor"
        Me.Chk_TaxDeductor.Size = New System.Drawing.Size(91, 17)
        Me.Chk_TaxDeductor.TabIndex = 5
        Me.Chk_TaxDeductor.Text = "Tax Deductor"
        Me.Chk_TaxDeductor.UseVisualStyleBackColor = True
        '
        'Chk_TaxCollector
        '
        Me.Chk_TaxCollector.AutoSize = True
        Me.Chk_TaxCollector.Location = New System.Drawing.Point(36, 44)
        Me.Chk_TaxCollector.Name = "Chk_TaxCollector"
        Me.Chk_TaxCollector.Size = New System.Drawing.Size(88, 17)
        Me.Chk_TaxCollector.TabIndex = 4
        Me.Chk_TaxCollector.Text = "Tax Collector"
        Me.Chk_TaxCollector.UseVisualStyleBackColor = True
        '
        'Chk_InputServiceDistributor
        '
        Me.Chk_InputServiceDistributor.AutoSize = True
        Me.Chk_InputServiceDistributor.Location = New System.Drawing.Point(228, 22)
        Me.Chk_InputServiceDistributor.Name = "Chk_InputServiceDistributor"
        Me.Chk_InputServiceDistributor.Size = New System.Drawing.Size(139, 17)
        Me.Chk_InputServiceDistributor.TabIndex = 3
        Me.Chk_InputServiceDistributor.Text = "Input Service Distributor"
        Me.Chk_InputServiceDistributor.UseVisualStyleBackColor = True
        '
        'Chk_Normal
        '
        Me.Chk_Normal.AutoSize = True
        Me.Chk_Normal.Checked = True
        Me.Chk_Normal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Normal.Location = New System.Drawing.Point(36, 22)
        Me.Chk_Normal.Name = "Chk_Normal"
        Me.Chk_Normal.Size = New System.Drawing.Size(162, 17)
        Me.Chk_Normal.TabIndex = 0
        Me.Chk_Normal.Text = "Normal / Composite / Casual"
        Me.Chk_Normal.UseVisualStyleBackColor = True
        '
        'Cbo_StateCode
        '
        Me.Cbo_StateCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_StateCode.FormattingEnabled = True
        Me.Cbo_StateCode.Items.AddRange(New Object() {"All", "AN - 35", "AP (Before Division) - 28", "AD (AP New) - 37", "AR - 12", "AS - 18", "BH - 10", "CH - 04", "CT - 22", "DN - 26", "DD - 25", "DL - 07", "GA - 30", "GJ - 24", "HR - 06", "HP - 02", "JK - 01", "JH - 20", "KA - 29", "KL - 32", "LD - 31", "MP - 23", "MH - 27", "MN - 14", "ME - 17", "MI - 15", "NL - 13", "OR - 21", "PY - 34", "PB - 03", "RJ - 08", "SK - 11", "TN - 33", "TS - 36", "TR - 16", "UP - 09", "UT - 05", "WB - 19"})
        Me.Cbo_StateCode.Location = New System.Drawing.Point(228, 108)
        Me.Cbo_StateCode.Name = "Cbo_StateCode"
        Me.Cbo_StateCode.Size = New System.Drawing.Size(44, 21)
        Me.Cbo_StateCode.TabIndex = 38
        Me.Cbo_StateCode.Visible = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(59, 66)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(60, 13)
        Me.Label28.TabIndex = 37
        Me.Label28.Text = "State Code"
        '
        'Cbo_GSTINField
        '
        Me.Cbo_GSTINField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_GSTINField.FormattingEnabled = True
        Me.Cbo_GSTINField.Location = New System.Drawing.Point(176, 28)
        Me.Cbo_GSTINField.Name = "Cbo_GSTINField"
        Me.Cbo_GSTINField.Size = New System.Drawing.Size(184, 21)
        Me.Cbo_GSTINField.TabIndex = 17
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(59, 28)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(67, 13)
        Me.Label31.TabIndex = 16
        Me.Label31.Text = "Select Fields" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Cbo_SelectColumn)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(11, 85)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(461, 315)
        Me.GroupBox2.TabIndex = 41
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "GSTIN Validation (Based on Check Digit) :"
        '
        'Cbo_SelectColumn
        '
        Me.Cbo_SelectColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SelectColumn.FormattingEnabled = True
        Me.Cbo_SelectColumn.Location = New System.Drawing.Point(161, 41)
        Me.Cbo_SelectColumn.Name = "Cbo_SelectColumn"
        Me.Cbo_SelectColumn.Size = New System.Drawing.Size(192, 21)
        Me.Cbo_SelectColumn.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(66, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Select Column :"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.Txt_GSTINValue)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(11, 85)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(461, 315)
        Me.GroupBox3.TabIndex = 42
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "GSTIN Validation (Based on Check Digit) :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(46, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Enter GSTIN :"
        '
        'Txt_GSTINValue
        '
        Me.Txt_GSTINValue.Location = New System.Drawing.Point(146, 42)
        Me.Txt_GSTINValue.Name = "Txt_GSTINValue"
        Me.Txt_GSTINValue.Size = New System.Drawing.Size(251, 20)
        Me.Txt_GSTINValue.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.Rb_Valid)
        Me.GroupBox4.Controls.Add(Me.Rb_Invalid)
        Me.GroupBox4.Controls.Add(Me.Rb_Both)
        Me.GroupBox4.Location = New System.Drawing.Point(11, 406)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(461, 45)
        Me.GroupBox4.TabIndex = 43
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Show Pattern :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(28, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 47
        Me.Label5.Text = "STEP 3:"
        '
        'Rb_Valid
        '
        Me.Rb_Valid.AutoSize = True
        Me.Rb_Valid.Location = New System.Drawing.Point(191, 19)
        Me.Rb_Valid.Name = "Rb_Valid"
        Me.Rb_Valid.Size = New System.Drawing.Size(48, 17)
        Me.Rb_Valid.TabIndex = 44
        Me.Rb_Valid.Text = "Valid"
        Me.Rb_Valid.UseVisualStyleBackColor = True
        '
        'Rb_Invalid
        '
        Me.Rb_Invalid.AutoSize = True
        Me.Rb_Invalid.Location = New System.Drawing.Point(280, 19)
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
        Me.Rb_Both.Location = New System.Drawing.Point(105, 19)
        Me.Rb_Both.Name = "Rb_Both"
        Me.Rb_Both.Size = New System.Drawing.Size(47, 17)
        Me.Rb_Both.TabIndex = 46
        Me.Rb_Both.TabStop = True
        Me.Rb_Both.Text = "Both"
        Me.Rb_Both.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(11, 490)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Help.TabIndex = 44
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(316, 490)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.Btn_OK.TabIndex = 45
        Me.Btn_OK.Text = "Ok"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(397, 490)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 46
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(39, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 47
        Me.Label4.Text = "STEP 2:"
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(88, 490)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 48
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        Me.Grp_ResultOption.Location = New System.Drawing.Point(11, 456)
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.Size = New System.Drawing.Size(461, 31)
        Me.Grp_ResultOption.TabIndex = 56
        Me.Grp_ResultOption.TabStop = False
        '
        'Rb_ExcelSheet
        '
        Me.Rb_ExcelSheet.AutoSize = True
        Me.Rb_ExcelSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExcelSheet.Location = New System.Drawing.Point(238, 9)
        Me.Rb_ExcelSheet.Name = "Rb_ExcelSheet"
        Me.Rb_ExcelSheet.Size = New System.Drawing.Size(82, 17)
        Me.Rb_ExcelSheet.TabIndex = 1
        Me.Rb_ExcelSheet.Text = "Excel Sheet"
        Me.Rb_ExcelSheet.UseVisualStyleBackColor = True
        '
        'Rb_ResultForm
        '
        Me.Rb_ResultForm.AutoSize = True
        Me.Rb_ResultForm.Checked = True
        Me.Rb_ResultForm.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ResultForm.Location = New System.Drawing.Point(104, 9)
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.Size = New System.Drawing.Size(81, 17)
        Me.Rb_ResultForm.TabIndex = 0
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.Text = "Result Form"
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'Chk_TrimAndCleanColumns
        '
        Me.Chk_TrimAndCleanColumns.AutoSize = True
        Me.Chk_TrimAndCleanColumns.Location = New System.Drawing.Point(188, 286)
        Me.Chk_TrimAndCleanColumns.Name = "Chk_TrimAndCleanColumns"
        Me.Chk_TrimAndCleanColumns.Size = New System.Drawing.Size(134, 17)
        Me.Chk_TrimAndCleanColumns.TabIndex = 51
        Me.Chk_TrimAndCleanColumns.Text = "Trim && Clean Column(s)"
        Me.Chk_TrimAndCleanColumns.UseVisualStyleBackColor = True
        '
        'Frm_ValidateGSTIN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(481, 516)
        Me.Controls.Add(Me.Grp_ResultOption)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Grp_GSTIN)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_ValidateGSTIN"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Validate GSTIN"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Grp_GSTIN.ResumeLayout(False)
        Me.Grp_GSTIN.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
