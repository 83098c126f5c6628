Partial Class Frm_AnalysisStatistics_Validate_New
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_AnalysisStatistics_Validate_New))
        Me.Rb_NumericFld = New System.Windows.Forms.RadioButton()
        Me.Rb_DateFld = New System.Windows.Forms.RadioButton()
        Me.Rb_CharFld = New System.Windows.Forms.RadioButton()
        Me.Clb_Fields = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_CharacterFld = New System.Windows.Forms.CheckBox()
        Me.Chk_DateFld = New System.Windows.Forms.CheckBox()
        Me.Chk_Numeric = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Grp_DateFlds = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Chk_SelectAll_Dates = New System.Windows.Forms.CheckBox()
        Me.Clb_DateFields = New System.Windows.Forms.CheckedListBox()
        Me.Grp_CharFlds = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Chk_SelectAll_Char = New System.Windows.Forms.CheckBox()
        Me.Clb_CharFields = New System.Windows.Forms.CheckedListBox()
        Me.Grp_CharacterFld = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Chk_InconsistentData = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.cb_CNoOfRows = New System.Windows.Forms.CheckBox()
        Me.cb_CStatingValue = New System.Windows.Forms.CheckBox()
        Me.cb_CNullValues = New System.Windows.Forms.CheckBox()
        Me.cb_CEndingValue = New System.Windows.Forms.CheckBox()
        Me.btn_SetCharacter = New System.Windows.Forms.Button()
        Me.cb_CSelectAll = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.cb_CStartG = New System.Windows.Forms.CheckBox()
        Me.cb_CStartS = New System.Windows.Forms.CheckBox()
        Me.cb_CStartR = New System.Windows.Forms.CheckBox()
        Me.cb_CStartingWith = New System.Windows.Forms.CheckBox()
        Me.cb_CStartH = New System.Windows.Forms.CheckBox()
        Me.cb_CStartQ = New System.Windows.Forms.CheckBox()
        Me.cb_CStartL = New System.Windows.Forms.CheckBox()
        Me.cb_CStartA = New System.Windows.Forms.CheckBox()
        Me.cb_CStartF = New System.Windows.Forms.CheckBox()
        Me.cb_CStartI = New System.Windows.Forms.CheckBox()
        Me.cb_CStartZ = New System.Windows.Forms.CheckBox()
        Me.cb_CStartE = New System.Windows.Forms.CheckBox()
        Me.cb_CStartJ = New System.Windows.Forms.CheckBox()
        Me.cb_CStartY = New System.Windows.Forms.CheckBox()
        Me.cb_CStartD = New System.Windows.Forms.CheckBox()
        Me.cb_CStartP = New System.Windows.Forms.CheckBox()
        Me.cb_CStartB = New System.Windows.Forms.CheckBox()
        Me.cb_CStartV = New System.Windows.Forms.CheckBox()
        Me.cb_CStartO = New System.Windows.Forms.CheckBox()
        Me.cb_CStartC = New System.Windows.Forms.CheckBox()
        Me.cb_CStartT = New System.Windows.Forms.CheckBox()
        Me.cb_CStartK = New System.Windows.Forms.CheckBox()
        Me.cb_CStartW = New System.Windows.Forms.CheckBox()
        Me.cb_CStartX = New System.Windows.Forms.CheckBox()
        Me.cb_CStartM = New System.Windows.Forms.CheckBox()
        Me.cb_CStartN = New System.Windows.Forms.CheckBox()
        Me.cb_CStartU = New System.Windows.Forms.CheckBox()
        Me.Grp_DateFld = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Chk_InconsistentDate = New System.Windows.Forms.CheckBox()
        Me.btn_SetDate = New System.Windows.Forms.Button()
        Me.cb_DSelectAll = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cb_DWednesday = New System.Windows.Forms.CheckBox()
        Me.cb_DTuesday = New System.Windows.Forms.CheckBox()
        Me.cb_DFriday = New System.Windows.Forms.CheckBox()
        Me.cb_DDays = New System.Windows.Forms.CheckBox()
        Me.cb_DThursday = New System.Windows.Forms.CheckBox()
        Me.cb_dSaturday = New System.Windows.Forms.CheckBox()
        Me.cb_DMonday = New System.Windows.Forms.CheckBox()
        Me.cb_DSunday = New System.Windows.Forms.CheckBox()
        Me.cb_DMonths = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cb_DPJan = New System.Windows.Forms.CheckBox()
        Me.cb_DPJune = New System.Windows.Forms.CheckBox()
        Me.cb_DPMay = New System.Windows.Forms.CheckBox()
        Me.cb_DPApr = New System.Windows.Forms.CheckBox()
        Me.cb_DPFeb = New System.Windows.Forms.CheckBox()
        Me.cb_DPDec = New System.Windows.Forms.CheckBox()
        Me.cb_DPMar = New System.Windows.Forms.CheckBox()
        Me.cb_DPNov = New System.Windows.Forms.CheckBox()
        Me.cb_DPAug = New System.Windows.Forms.CheckBox()
        Me.cb_DPOct = New System.Windows.Forms.CheckBox()
        Me.cb_DPJuly = New System.Windows.Forms.CheckBox()
        Me.cb_DPSep = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.cb_DNullValues = New System.Windows.Forms.CheckBox()
        Me.cb_DEarliestDate = New System.Windows.Forms.CheckBox()
        Me.cb_DLatestDate = New System.Windows.Forms.CheckBox()
        Me.cb_DNoRecords = New System.Windows.Forms.CheckBox()
        Me.btn_SetNumeric = New System.Windows.Forms.Button()
        Me.cb_NSelectAll = New System.Windows.Forms.CheckBox()
        Me.cb_NAveragePositive = New System.Windows.Forms.CheckBox()
        Me.cb_NNumberNegetive = New System.Windows.Forms.CheckBox()
        Me.cb_NSumNegetive = New System.Windows.Forms.CheckBox()
        Me.cb_NAverageNegetive = New System.Windows.Forms.CheckBox()
        Me.cb_NNetvalue = New System.Windows.Forms.CheckBox()
        Me.cb_NAbsolute = New System.Windows.Forms.CheckBox()
        Me.cb_NMaxValue = New System.Windows.Forms.CheckBox()
        Me.cb_NMinValue = New System.Windows.Forms.CheckBox()
        Me.cb_NNumberPositive = New System.Windows.Forms.CheckBox()
        Me.cb_NNumberZeroValue = New System.Windows.Forms.CheckBox()
        Me.cb_NRange = New System.Windows.Forms.CheckBox()
        Me.cb_NVariance = New System.Windows.Forms.CheckBox()
        Me.cb_NNullValues = New System.Windows.Forms.CheckBox()
        Me.cb_NSum = New System.Windows.Forms.CheckBox()
        Me.cb_NTotalRows = New System.Windows.Forms.CheckBox()
        Me.Grp_NumericFld = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Chk_InconsistentFormaula = New System.Windows.Forms.CheckBox()
        Me.Chk_DistinctRecords = New System.Windows.Forms.CheckBox()
        Me.Chk_Sum_PositiveRecords = New System.Windows.Forms.CheckBox()
        Me.Chk_AvgAllRecords = New System.Windows.Forms.CheckBox()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.btn_Ok = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_LoadDefaultSettings = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Grp_DateFlds.SuspendLayout()
        Me.Grp_CharFlds.SuspendLayout()
        Me.Grp_CharacterFld.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.Grp_DateFld.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Grp_NumericFld.SuspendLayout()
        Me.SuspendLayout()
        '
        'Rb_NumericFld
        '
        Me.Rb_NumericFld.AutoSize = True
        Me.Rb_NumericFld.Location = New System.Drawing.Point(540, 11)
        Me.Rb_NumericFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rb_NumericFld.Name = "Rb_NumericFld"
        Me.Rb_NumericFld.Size = New System.Drawing.Size(78, 20)
        Me.Rb_NumericFld.TabIndex = 17
        Me.Rb_NumericFld.Text = "Numeric"
        Me.Rb_NumericFld.UseVisualStyleBackColor = True
        Me.Rb_NumericFld.Visible = False
        '
        'Rb_DateFld
        '
        Me.Rb_DateFld.AutoSize = True
        Me.Rb_DateFld.Location = New System.Drawing.Point(540, 36)
        Me.Rb_DateFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rb_DateFld.Name = "Rb_DateFld"
        Me.Rb_DateFld.Size = New System.Drawing.Size(57, 20)
        Me.Rb_DateFld.TabIndex = 18
        Me.Rb_DateFld.Text = "Date"
        Me.Rb_DateFld.UseVisualStyleBackColor = True
        Me.Rb_DateFld.Visible = False
        '
        'Rb_CharFld
        '
        Me.Rb_CharFld.AutoSize = True
        Me.Rb_CharFld.Location = New System.Drawing.Point(625, 36)
        Me.Rb_CharFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rb_CharFld.Name = "Rb_CharFld"
        Me.Rb_CharFld.Size = New System.Drawing.Size(86, 20)
        Me.Rb_CharFld.TabIndex = 19
        Me.Rb_CharFld.Text = "Character"
        Me.Rb_CharFld.UseVisualStyleBackColor = True
        Me.Rb_CharFld.Visible = False
        '
        'Clb_Fields
        '
        Me.Clb_Fields.CheckOnClick = True
        Me.Clb_Fields.FormattingEnabled = True
        Me.Clb_Fields.Location = New System.Drawing.Point(113, 21)
        Me.Clb_Fields.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Clb_Fields.Name = "Clb_Fields"
        Me.Clb_Fields.Size = New System.Drawing.Size(305, 140)
        Me.Clb_Fields.TabIndex = 20
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_CharacterFld)
        Me.GroupBox1.Controls.Add(Me.Rb_CharFld)
        Me.GroupBox1.Controls.Add(Me.Chk_DateFld)
        Me.GroupBox1.Controls.Add(Me.Rb_DateFld)
        Me.GroupBox1.Controls.Add(Me.Chk_Numeric)
        Me.GroupBox1.Controls.Add(Me.Rb_NumericFld)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 5)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(733, 63)
        Me.GroupBox1.TabIndex = 21
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Field Options for statistics :"
        '
        'Chk_CharacterFld
        '
        Me.Chk_CharacterFld.AutoSize = True
        Me.Chk_CharacterFld.Location = New System.Drawing.Point(413, 28)
        Me.Chk_CharacterFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_CharacterFld.Name = "Chk_CharacterFld"
        Me.Chk_CharacterFld.Size = New System.Drawing.Size(87, 20)
        Me.Chk_CharacterFld.TabIndex = 45
        Me.Chk_CharacterFld.Text = "Character"
        Me.Chk_CharacterFld.UseVisualStyleBackColor = True
        '
        'Chk_DateFld
        '
        Me.Chk_DateFld.AutoSize = True
        Me.Chk_DateFld.Location = New System.Drawing.Point(275, 28)
        Me.Chk_DateFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_DateFld.Name = "Chk_DateFld"
        Me.Chk_DateFld.Size = New System.Drawing.Size(58, 20)
        Me.Chk_DateFld.TabIndex = 44
        Me.Chk_DateFld.Text = "Date"
        Me.Chk_DateFld.UseVisualStyleBackColor = True
        '
        'Chk_Numeric
        '
        Me.Chk_Numeric.AutoSize = True
        Me.Chk_Numeric.Location = New System.Drawing.Point(113, 28)
        Me.Chk_Numeric.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_Numeric.Name = "Chk_Numeric"
        Me.Chk_Numeric.Size = New System.Drawing.Size(79, 20)
        Me.Chk_Numeric.TabIndex = 43
        Me.Chk_Numeric.Text = "Numeric"
        Me.Chk_Numeric.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(39, 28)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "STEP 1:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Chk_SelectAll)
        Me.GroupBox2.Controls.Add(Me.Clb_Fields)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 74)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Size = New System.Drawing.Size(733, 193)
        Me.GroupBox2.TabIndex = 22
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Fields :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(39, 21)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "STEP 2:"
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(431, 153)
        Me.Chk_SelectAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(85, 20)
        Me.Chk_SelectAll.TabIndex = 21
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Grp_DateFlds
        '
        Me.Grp_DateFlds.Controls.Add(Me.Label6)
        Me.Grp_DateFlds.Controls.Add(Me.Chk_SelectAll_Dates)
        Me.Grp_DateFlds.Controls.Add(Me.Clb_DateFields)
        Me.Grp_DateFlds.Location = New System.Drawing.Point(16, 73)
        Me.Grp_DateFlds.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_DateFlds.Name = "Grp_DateFlds"
        Me.Grp_DateFlds.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_DateFlds.Size = New System.Drawing.Size(733, 193)
        Me.Grp_DateFlds.TabIndex = 110
        Me.Grp_DateFlds.TabStop = False
        Me.Grp_DateFlds.Text = "Select Fields :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(39, 21)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 16)
        Me.Label6.TabIndex = 43
        Me.Label6.Text = "STEP 2:"
        '
        'Chk_SelectAll_Dates
        '
        Me.Chk_SelectAll_Dates.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Chk_SelectAll_Dates.AutoSize = True
        Me.Chk_SelectAll_Dates.Location = New System.Drawing.Point(431, 153)
        Me.Chk_SelectAll_Dates.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_SelectAll_Dates.Name = "Chk_SelectAll_Dates"
        Me.Chk_SelectAll_Dates.Size = New System.Drawing.Size(85, 20)
        Me.Chk_SelectAll_Dates.TabIndex = 21
        Me.Chk_SelectAll_Dates.Text = "Select All"
        Me.Chk_SelectAll_Dates.UseVisualStyleBackColor = True
        '
        'Clb_DateFields
        '
        Me.Clb_DateFields.CheckOnClick = True
        Me.Clb_DateFields.FormattingEnabled = True
        Me.Clb_DateFields.Location = New System.Drawing.Point(113, 21)
        Me.Clb_DateFields.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Clb_DateFields.Name = "Clb_DateFields"
        Me.Clb_DateFields.Size = New System.Drawing.Size(305, 140)
        Me.Clb_DateFields.TabIndex = 20
        '
        'Grp_CharFlds
        '
        Me.Grp_CharFlds.Controls.Add(Me.Label7)
        Me.Grp_CharFlds.Controls.Add(Me.Chk_SelectAll_Char)
        Me.Grp_CharFlds.Controls.Add(Me.Clb_CharFields)
        Me.Grp_CharFlds.Location = New System.Drawing.Point(16, 74)
        Me.Grp_CharFlds.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_CharFlds.Name = "Grp_CharFlds"
        Me.Grp_CharFlds.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_CharFlds.Size = New System.Drawing.Size(733, 193)
        Me.Grp_CharFlds.TabIndex = 111
        Me.Grp_CharFlds.TabStop = False
        Me.Grp_CharFlds.Text = "Select Fields :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(39, 21)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 16)
        Me.Label7.TabIndex = 43
        Me.Label7.Text = "STEP 2:"
        '
        'Chk_SelectAll_Char
        '
        Me.Chk_SelectAll_Char.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Chk_SelectAll_Char.AutoSize = True
        Me.Chk_SelectAll_Char.Location = New System.Drawing.Point(431, 153)
        Me.Chk_SelectAll_Char.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_SelectAll_Char.Name = "Chk_SelectAll_Char"
        Me.Chk_SelectAll_Char.Size = New System.Drawing.Size(85, 20)
        Me.Chk_SelectAll_Char.TabIndex = 21
        Me.Chk_SelectAll_Char.Text = "Select All"
        Me.Chk_SelectAll_Char.UseVisualStyleBackColor = True
        '
        'Clb_CharFields
        '
        Me.Clb_CharFields.CheckOnClick = True
        Me.Clb_CharFields.FormattingEnabled = True
        Me.Clb_CharFields.Location = New System.Drawing.Point(113, 21)
        Me.Clb_CharFields.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Clb_CharFields.Name = "Clb_CharFields"
        Me.Clb_CharFields.Size = New System.Drawing.Size(305, 140)
        Me.Clb_CharFields.TabIndex = 20
        '
        'Grp_CharacterFld
        '
        Me.Grp_CharacterFld.Controls.Add(Me.Label5)
        Me.Grp_CharacterFld.Controls.Add(Me.Chk_InconsistentData)
        Me.Grp_CharacterFld.Controls.Add(Me.GroupBox4)
        Me.Grp_CharacterFld.Controls.Add(Me.btn_SetCharacter)
        Me.Grp_CharacterFld.Controls.Add(Me.cb_CSelectAll)
        Me.Grp_CharacterFld.Controls.Add(Me.GroupBox7)
        Me.Grp_CharacterFld.Location = New System.Drawing.Point(16, 273)
        Me.Grp_CharacterFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_CharacterFld.Name = "Grp_CharacterFld"
        Me.Grp_CharacterFld.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_CharacterFld.Size = New System.Drawing.Size(733, 363)
        Me.Grp_CharacterFld.TabIndex = 80
        Me.Grp_CharacterFld.TabStop = False
        Me.Grp_CharacterFld.Text = "Character Field Statistics :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(408, 332)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(93, 16)
        Me.Label5.TabIndex = 110
        Me.Label5.Text = "(CUSTOMIZE)"
        '
        'Chk_InconsistentData
        '
        Me.Chk_InconsistentData.AutoSize = True
        Me.Chk_InconsistentData.Location = New System.Drawing.Point(196, 302)
        Me.Chk_InconsistentData.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_InconsistentData.Name = "Chk_InconsistentData"
        Me.Chk_InconsistentData.Size = New System.Drawing.Size(227, 20)
        Me.Chk_InconsistentData.TabIndex = 85
        Me.Chk_InconsistentData.Text = "No. of Cells with Inconsistent Data"
        Me.Chk_InconsistentData.UseVisualStyleBackColor = True
        Me.Chk_InconsistentData.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cb_CNoOfRows)
        Me.GroupBox4.Controls.Add(Me.cb_CStatingValue)
        Me.GroupBox4.Controls.Add(Me.cb_CNullValues)
        Me.GroupBox4.Controls.Add(Me.cb_CEndingValue)
        Me.GroupBox4.Location = New System.Drawing.Point(7, 16)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox4.Size = New System.Drawing.Size(719, 69)
        Me.GroupBox4.TabIndex = 109
        Me.GroupBox4.TabStop = False
        '
        'cb_CNoOfRows
        '
        Me.cb_CNoOfRows.AutoSize = True
        Me.cb_CNoOfRows.Location = New System.Drawing.Point(12, 27)
        Me.cb_CNoOfRows.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CNoOfRows.Name = "cb_CNoOfRows"
        Me.cb_CNoOfRows.Size = New System.Drawing.Size(132, 20)
        Me.cb_CNoOfRows.TabIndex = 80
        Me.cb_CNoOfRows.Text = "Total No of Rows"
        Me.cb_CNoOfRows.UseVisualStyleBackColor = True
        '
        'cb_CStatingValue
        '
        Me.cb_CStatingValue.AutoSize = True
        Me.cb_CStatingValue.Location = New System.Drawing.Point(375, 27)
        Me.cb_CStatingValue.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStatingValue.Name = "cb_CStatingValue"
        Me.cb_CStatingValue.Size = New System.Drawing.Size(112, 20)
        Me.cb_CStatingValue.TabIndex = 81
        Me.cb_CStatingValue.Text = "Starting Value"
        Me.cb_CStatingValue.UseVisualStyleBackColor = True
        '
        'cb_CNullValues
        '
        Me.cb_CNullValues.AutoSize = True
        Me.cb_CNullValues.Location = New System.Drawing.Point(188, 27)
        Me.cb_CNullValues.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CNullValues.Name = "cb_CNullValues"
        Me.cb_CNullValues.Size = New System.Drawing.Size(162, 20)
        Me.cb_CNullValues.TabIndex = 82
        Me.cb_CNullValues.Text = "Number of Null Values"
        Me.cb_CNullValues.UseVisualStyleBackColor = True
        '
        'cb_CEndingValue
        '
        Me.cb_CEndingValue.AutoSize = True
        Me.cb_CEndingValue.Location = New System.Drawing.Point(548, 27)
        Me.cb_CEndingValue.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CEndingValue.Name = "cb_CEndingValue"
        Me.cb_CEndingValue.Size = New System.Drawing.Size(109, 20)
        Me.cb_CEndingValue.TabIndex = 79
        Me.cb_CEndingValue.Text = "Ending Value"
        Me.cb_CEndingValue.UseVisualStyleBackColor = True
        '
        'btn_SetCharacter
        '
        Me.btn_SetCharacter.Location = New System.Drawing.Point(517, 325)
        Me.btn_SetCharacter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btn_SetCharacter.Name = "btn_SetCharacter"
        Me.btn_SetCharacter.Size = New System.Drawing.Size(197, 32)
        Me.btn_SetCharacter.TabIndex = 84
        Me.btn_SetCharacter.Text = "Retain Settings"
        Me.btn_SetCharacter.UseVisualStyleBackColor = True
        '
        'cb_CSelectAll
        '
        Me.cb_CSelectAll.AutoSize = True
        Me.cb_CSelectAll.Location = New System.Drawing.Point(19, 335)
        Me.cb_CSelectAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CSelectAll.Name = "cb_CSelectAll"
        Me.cb_CSelectAll.Size = New System.Drawing.Size(202, 20)
        Me.cb_CSelectAll.TabIndex = 83
        Me.cb_CSelectAll.Text = "Select All Character Statistics"
        Me.cb_CSelectAll.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.cb_CStartG)
        Me.GroupBox7.Controls.Add(Me.cb_CStartS)
        Me.GroupBox7.Controls.Add(Me.cb_CStartR)
        Me.GroupBox7.Controls.Add(Me.cb_CStartingWith)
        Me.GroupBox7.Controls.Add(Me.cb_CStartH)
        Me.GroupBox7.Controls.Add(Me.cb_CStartQ)
        Me.GroupBox7.Controls.Add(Me.cb_CStartL)
        Me.GroupBox7.Controls.Add(Me.cb_CStartA)
        Me.GroupBox7.Controls.Add(Me.cb_CStartF)
        Me.GroupBox7.Controls.Add(Me.cb_CStartI)
        Me.GroupBox7.Controls.Add(Me.cb_CStartZ)
        Me.GroupBox7.Controls.Add(Me.cb_CStartE)
        Me.GroupBox7.Controls.Add(Me.cb_CStartJ)
        Me.GroupBox7.Controls.Add(Me.cb_CStartY)
        Me.GroupBox7.Controls.Add(Me.cb_CStartD)
        Me.GroupBox7.Controls.Add(Me.cb_CStartP)
        Me.GroupBox7.Controls.Add(Me.cb_CStartB)
        Me.GroupBox7.Controls.Add(Me.cb_CStartV)
        Me.GroupBox7.Controls.Add(Me.cb_CStartO)
        Me.GroupBox7.Controls.Add(Me.cb_CStartC)
        Me.GroupBox7.Controls.Add(Me.cb_CStartT)
        Me.GroupBox7.Controls.Add(Me.cb_CStartK)
        Me.GroupBox7.Controls.Add(Me.cb_CStartW)
        Me.GroupBox7.Controls.Add(Me.cb_CStartX)
        Me.GroupBox7.Controls.Add(Me.cb_CStartM)
        Me.GroupBox7.Controls.Add(Me.cb_CStartN)
        Me.GroupBox7.Controls.Add(Me.cb_CStartU)
        Me.GroupBox7.Location = New System.Drawing.Point(7, 84)
        Me.GroupBox7.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox7.Size = New System.Drawing.Size(719, 215)
        Me.GroupBox7.TabIndex = 109
        Me.GroupBox7.TabStop = False
        '
        'cb_CStartG
        '
        Me.cb_CStartG.AutoSize = True
        Me.cb_CStartG.Location = New System.Drawing.Point(188, 23)
        Me.cb_CStartG.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartG.Name = "cb_CStartG"
        Me.cb_CStartG.Size = New System.Drawing.Size(142, 20)
        Me.cb_CStartG.TabIndex = 55
        Me.cb_CStartG.Text = "Starting With g or G"
        Me.cb_CStartG.UseVisualStyleBackColor = True
        '
        'cb_CStartS
        '
        Me.cb_CStartS.AutoSize = True
        Me.cb_CStartS.Location = New System.Drawing.Point(548, 23)
        Me.cb_CStartS.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartS.Name = "cb_CStartS"
        Me.cb_CStartS.Size = New System.Drawing.Size(140, 20)
        Me.cb_CStartS.TabIndex = 68
        Me.cb_CStartS.Text = "Starting With s or S"
        Me.cb_CStartS.UseVisualStyleBackColor = True
        '
        'cb_CStartR
        '
        Me.cb_CStartR.AutoSize = True
        Me.cb_CStartR.Location = New System.Drawing.Point(372, 158)
        Me.cb_CStartR.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartR.Name = "cb_CStartR"
        Me.cb_CStartR.Size = New System.Drawing.Size(138, 20)
        Me.cb_CStartR.TabIndex = 69
        Me.cb_CStartR.Text = "Starting With r or R"
        Me.cb_CStartR.UseVisualStyleBackColor = True
        '
        'cb_CStartingWith
        '
        Me.cb_CStartingWith.AutoSize = True
        Me.cb_CStartingWith.Location = New System.Drawing.Point(372, 183)
        Me.cb_CStartingWith.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartingWith.Name = "cb_CStartingWith"
        Me.cb_CStartingWith.Size = New System.Drawing.Size(162, 20)
        Me.cb_CStartingWith.TabIndex = 63
        Me.cb_CStartingWith.Text = "Select All Starting With"
        Me.cb_CStartingWith.UseVisualStyleBackColor = True
        Me.cb_CStartingWith.Visible = False
        '
        'cb_CStartH
        '
        Me.cb_CStartH.AutoSize = True
        Me.cb_CStartH.Location = New System.Drawing.Point(188, 49)
        Me.cb_CStartH.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartH.Name = "cb_CStartH"
        Me.cb_CStartH.Size = New System.Drawing.Size(141, 20)
        Me.cb_CStartH.TabIndex = 56
        Me.cb_CStartH.Text = "Starting With h or H"
        Me.cb_CStartH.UseVisualStyleBackColor = True
        '
        'cb_CStartQ
        '
        Me.cb_CStartQ.AutoSize = True
        Me.cb_CStartQ.Location = New System.Drawing.Point(372, 130)
        Me.cb_CStartQ.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartQ.Name = "cb_CStartQ"
        Me.cb_CStartQ.Size = New System.Drawing.Size(142, 20)
        Me.cb_CStartQ.TabIndex = 70
        Me.cb_CStartQ.Text = "Starting With q or Q"
        Me.cb_CStartQ.UseVisualStyleBackColor = True
        '
        'cb_CStartL
        '
        Me.cb_CStartL.AutoSize = True
        Me.cb_CStartL.Location = New System.Drawing.Point(189, 158)
        Me.cb_CStartL.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartL.Name = "cb_CStartL"
        Me.cb_CStartL.Size = New System.Drawing.Size(134, 20)
        Me.cb_CStartL.TabIndex = 71
        Me.cb_CStartL.Text = "Starting With l or L"
        Me.cb_CStartL.UseVisualStyleBackColor = True
        '
        'cb_CStartA
        '
        Me.cb_CStartA.AutoSize = True
        Me.cb_CStartA.Location = New System.Drawing.Point(12, 23)
        Me.cb_CStartA.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartA.Name = "cb_CStartA"
        Me.cb_CStartA.Size = New System.Drawing.Size(141, 20)
        Me.cb_CStartA.TabIndex = 51
        Me.cb_CStartA.Text = "Starting With a or A"
        Me.cb_CStartA.UseVisualStyleBackColor = True
        '
        'cb_CStartF
        '
        Me.cb_CStartF.AutoSize = True
        Me.cb_CStartF.Location = New System.Drawing.Point(12, 159)
        Me.cb_CStartF.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartF.Name = "cb_CStartF"
        Me.cb_CStartF.Size = New System.Drawing.Size(135, 20)
        Me.cb_CStartF.TabIndex = 54
        Me.cb_CStartF.Text = "Starting With f or F"
        Me.cb_CStartF.UseVisualStyleBackColor = True
        '
        'cb_CStartI
        '
        Me.cb_CStartI.AutoSize = True
        Me.cb_CStartI.Location = New System.Drawing.Point(189, 76)
        Me.cb_CStartI.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartI.Name = "cb_CStartI"
        Me.cb_CStartI.Size = New System.Drawing.Size(130, 20)
        Me.cb_CStartI.TabIndex = 60
        Me.cb_CStartI.Text = "Starting With i or I"
        Me.cb_CStartI.UseVisualStyleBackColor = True
        '
        'cb_CStartZ
        '
        Me.cb_CStartZ.AutoSize = True
        Me.cb_CStartZ.Location = New System.Drawing.Point(188, 185)
        Me.cb_CStartZ.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartZ.Name = "cb_CStartZ"
        Me.cb_CStartZ.Size = New System.Drawing.Size(138, 20)
        Me.cb_CStartZ.TabIndex = 77
        Me.cb_CStartZ.Text = "Starting With z or Z"
        Me.cb_CStartZ.UseVisualStyleBackColor = True
        '
        'cb_CStartE
        '
        Me.cb_CStartE.AutoSize = True
        Me.cb_CStartE.Location = New System.Drawing.Point(12, 132)
        Me.cb_CStartE.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartE.Name = "cb_CStartE"
        Me.cb_CStartE.Size = New System.Drawing.Size(141, 20)
        Me.cb_CStartE.TabIndex = 53
        Me.cb_CStartE.Text = "Starting With e or E"
        Me.cb_CStartE.UseVisualStyleBackColor = True
        '
        'cb_CStartJ
        '
        Me.cb_CStartJ.AutoSize = True
        Me.cb_CStartJ.Location = New System.Drawing.Point(189, 103)
        Me.cb_CStartJ.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartJ.Name = "cb_CStartJ"
        Me.cb_CStartJ.Size = New System.Drawing.Size(134, 20)
        Me.cb_CStartJ.TabIndex = 49
        Me.cb_CStartJ.Text = "Starting With j or J"
        Me.cb_CStartJ.UseVisualStyleBackColor = True
        '
        'cb_CStartY
        '
        Me.cb_CStartY.AutoSize = True
        Me.cb_CStartY.Location = New System.Drawing.Point(12, 185)
        Me.cb_CStartY.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartY.Name = "cb_CStartY"
        Me.cb_CStartY.Size = New System.Drawing.Size(140, 20)
        Me.cb_CStartY.TabIndex = 78
        Me.cb_CStartY.Text = "Starting With y or Y"
        Me.cb_CStartY.UseVisualStyleBackColor = True
        '
        'cb_CStartD
        '
        Me.cb_CStartD.AutoSize = True
        Me.cb_CStartD.Location = New System.Drawing.Point(12, 105)
        Me.cb_CStartD.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartD.Name = "cb_CStartD"
        Me.cb_CStartD.Size = New System.Drawing.Size(142, 20)
        Me.cb_CStartD.TabIndex = 46
        Me.cb_CStartD.Text = "Starting With d or D"
        Me.cb_CStartD.UseVisualStyleBackColor = True
        '
        'cb_CStartP
        '
        Me.cb_CStartP.AutoSize = True
        Me.cb_CStartP.Location = New System.Drawing.Point(372, 103)
        Me.cb_CStartP.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartP.Name = "cb_CStartP"
        Me.cb_CStartP.Size = New System.Drawing.Size(141, 20)
        Me.cb_CStartP.TabIndex = 64
        Me.cb_CStartP.Text = "Starting With p or P"
        Me.cb_CStartP.UseVisualStyleBackColor = True
        '
        'cb_CStartB
        '
        Me.cb_CStartB.AutoSize = True
        Me.cb_CStartB.Location = New System.Drawing.Point(12, 50)
        Me.cb_CStartB.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartB.Name = "cb_CStartB"
        Me.cb_CStartB.Size = New System.Drawing.Size(141, 20)
        Me.cb_CStartB.TabIndex = 48
        Me.cb_CStartB.Text = "Starting With b or B"
        Me.cb_CStartB.UseVisualStyleBackColor = True
        '
        'cb_CStartV
        '
        Me.cb_CStartV.AutoSize = True
        Me.cb_CStartV.Location = New System.Drawing.Point(548, 106)
        Me.cb_CStartV.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartV.Name = "cb_CStartV"
        Me.cb_CStartV.Size = New System.Drawing.Size(140, 20)
        Me.cb_CStartV.TabIndex = 72
        Me.cb_CStartV.Text = "Starting With v or V"
        Me.cb_CStartV.UseVisualStyleBackColor = True
        '
        'cb_CStartO
        '
        Me.cb_CStartO.AutoSize = True
        Me.cb_CStartO.Location = New System.Drawing.Point(372, 76)
        Me.cb_CStartO.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartO.Name = "cb_CStartO"
        Me.cb_CStartO.Size = New System.Drawing.Size(142, 20)
        Me.cb_CStartO.TabIndex = 65
        Me.cb_CStartO.Text = "Starting With o or O"
        Me.cb_CStartO.UseVisualStyleBackColor = True
        '
        'cb_CStartC
        '
        Me.cb_CStartC.AutoSize = True
        Me.cb_CStartC.Location = New System.Drawing.Point(12, 78)
        Me.cb_CStartC.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartC.Name = "cb_CStartC"
        Me.cb_CStartC.Size = New System.Drawing.Size(140, 20)
        Me.cb_CStartC.TabIndex = 47
        Me.cb_CStartC.Text = "Starting With c or C"
        Me.cb_CStartC.UseVisualStyleBackColor = True
        '
        'cb_CStartT
        '
        Me.cb_CStartT.AutoSize = True
        Me.cb_CStartT.Location = New System.Drawing.Point(548, 55)
        Me.cb_CStartT.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartT.Name = "cb_CStartT"
        Me.cb_CStartT.Size = New System.Drawing.Size(136, 20)
        Me.cb_CStartT.TabIndex = 76
        Me.cb_CStartT.Text = "Starting With t or T"
        Me.cb_CStartT.UseVisualStyleBackColor = True
        '
        'cb_CStartK
        '
        Me.cb_CStartK.AutoSize = True
        Me.cb_CStartK.Location = New System.Drawing.Point(189, 130)
        Me.cb_CStartK.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartK.Name = "cb_CStartK"
        Me.cb_CStartK.Size = New System.Drawing.Size(139, 20)
        Me.cb_CStartK.TabIndex = 50
        Me.cb_CStartK.Text = "Starting With k or K"
        Me.cb_CStartK.UseVisualStyleBackColor = True
        '
        'cb_CStartW
        '
        Me.cb_CStartW.AutoSize = True
        Me.cb_CStartW.Location = New System.Drawing.Point(548, 132)
        Me.cb_CStartW.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartW.Name = "cb_CStartW"
        Me.cb_CStartW.Size = New System.Drawing.Size(146, 20)
        Me.cb_CStartW.TabIndex = 74
        Me.cb_CStartW.Text = "Starting With w or W"
        Me.cb_CStartW.UseVisualStyleBackColor = True
        '
        'cb_CStartX
        '
        Me.cb_CStartX.AutoSize = True
        Me.cb_CStartX.Location = New System.Drawing.Point(548, 159)
        Me.cb_CStartX.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartX.Name = "cb_CStartX"
        Me.cb_CStartX.Size = New System.Drawing.Size(138, 20)
        Me.cb_CStartX.TabIndex = 73
        Me.cb_CStartX.Text = "Starting With x or X"
        Me.cb_CStartX.UseVisualStyleBackColor = True
        '
        'cb_CStartM
        '
        Me.cb_CStartM.AutoSize = True
        Me.cb_CStartM.Location = New System.Drawing.Point(372, 23)
        Me.cb_CStartM.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartM.Name = "cb_CStartM"
        Me.cb_CStartM.Size = New System.Drawing.Size(146, 20)
        Me.cb_CStartM.TabIndex = 66
        Me.cb_CStartM.Text = "Starting With m or M"
        Me.cb_CStartM.UseVisualStyleBackColor = True
        '
        'cb_CStartN
        '
        Me.cb_CStartN.AutoSize = True
        Me.cb_CStartN.Location = New System.Drawing.Point(372, 49)
        Me.cb_CStartN.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartN.Name = "cb_CStartN"
        Me.cb_CStartN.Size = New System.Drawing.Size(141, 20)
        Me.cb_CStartN.TabIndex = 62
        Me.cb_CStartN.Text = "Starting With n or N"
        Me.cb_CStartN.UseVisualStyleBackColor = True
        '
        'cb_CStartU
        '
        Me.cb_CStartU.AutoSize = True
        Me.cb_CStartU.Location = New System.Drawing.Point(548, 82)
        Me.cb_CStartU.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_CStartU.Name = "cb_CStartU"
        Me.cb_CStartU.Size = New System.Drawing.Size(141, 20)
        Me.cb_CStartU.TabIndex = 75
        Me.cb_CStartU.Text = "Starting With u or U"
        Me.cb_CStartU.UseVisualStyleBackColor = True
        '
        'Grp_DateFld
        '
        Me.Grp_DateFld.Controls.Add(Me.Label4)
        Me.Grp_DateFld.Controls.Add(Me.Chk_InconsistentDate)
        Me.Grp_DateFld.Controls.Add(Me.btn_SetDate)
        Me.Grp_DateFld.Controls.Add(Me.cb_DSelectAll)
        Me.Grp_DateFld.Controls.Add(Me.GroupBox5)
        Me.Grp_DateFld.Controls.Add(Me.cb_DMonths)
        Me.Grp_DateFld.Controls.Add(Me.GroupBox3)
        Me.Grp_DateFld.Controls.Add(Me.GroupBox6)
        Me.Grp_DateFld.Location = New System.Drawing.Point(16, 273)
        Me.Grp_DateFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_DateFld.Name = "Grp_DateFld"
        Me.Grp_DateFld.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_DateFld.Size = New System.Drawing.Size(733, 363)
        Me.Grp_DateFld.TabIndex = 86
        Me.Grp_DateFld.TabStop = False
        Me.Grp_DateFld.Text = "Date Field Statistics :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(388, 313)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(93, 16)
        Me.Label4.TabIndex = 87
        Me.Label4.Text = "(CUSTOMIZE)"
        '
        'Chk_InconsistentDate
        '
        Me.Chk_InconsistentDate.AutoSize = True
        Me.Chk_InconsistentDate.Location = New System.Drawing.Point(425, 270)
        Me.Chk_InconsistentDate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_InconsistentDate.Name = "Chk_InconsistentDate"
        Me.Chk_InconsistentDate.Size = New System.Drawing.Size(234, 20)
        Me.Chk_InconsistentDate.TabIndex = 86
        Me.Chk_InconsistentDate.Text = "No. of Cells with Inconsistent Dates"
        Me.Chk_InconsistentDate.UseVisualStyleBackColor = True
        Me.Chk_InconsistentDate.Visible = False
        '
        'btn_SetDate
        '
        Me.btn_SetDate.Location = New System.Drawing.Point(495, 313)
        Me.btn_SetDate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btn_SetDate.Name = "btn_SetDate"
        Me.btn_SetDate.Size = New System.Drawing.Size(197, 32)
        Me.btn_SetDate.TabIndex = 85
        Me.btn_SetDate.Text = "Retain Settings"
        Me.btn_SetDate.UseVisualStyleBackColor = True
        '
        'cb_DSelectAll
        '
        Me.cb_DSelectAll.AutoSize = True
        Me.cb_DSelectAll.Location = New System.Drawing.Point(20, 335)
        Me.cb_DSelectAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_DSelectAll.Name = "cb_DSelectAll"
        Me.cb_DSelectAll.Size = New System.Drawing.Size(173, 20)
        Me.cb_DSelectAll.TabIndex = 81
        Me.cb_DSelectAll.Text = "Select All Date Statistics"
        Me.cb_DSelectAll.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cb_DWednesday)
        Me.GroupBox5.Controls.Add(Me.cb_DTuesday)
        Me.GroupBox5.Controls.Add(Me.cb_DFriday)
        Me.GroupBox5.Controls.Add(Me.cb_DDays)
        Me.GroupBox5.Controls.Add(Me.cb_DThursday)
        Me.GroupBox5.Controls.Add(Me.cb_dSaturday)
        Me.GroupBox5.Controls.Add(Me.cb_DMonday)
        Me.GroupBox5.Controls.Add(Me.cb_DSunday)
        Me.GroupBox5.Location = New System.Drawing.Point(425, 90)
        Me.GroupBox5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox5.Size = New System.Drawing.Size(267, 175)
        Me.GroupBox5.TabIndex = 83
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Total No. of Records (By Day)"
        '
        'cb_DWednesday
        '
        Me.cb_DWednesday.AutoSize = True
        Me.cb_DWednesday.Location = New System.Drawing.Point(31, 86)
        Me.cb_DWednesday.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_DWednesday.Name = "cb_DWednesday"
        Me.cb_DWednesday.Size = New System.Drawing.Size(103, 20)
        Me.cb_DWednesday.TabIndex = 38
        Me.cb_DWednesday.Text = "Wednesday"
        Me.cb_DWednesday.UseVisualStyleBackColor = True
        '
        'cb_DTuesday
        '
        Me.cb_DTuesday.AutoSize = True
        Me.cb_DTuesday.Location = New System.Drawing.Point(31, 59)
        Me.cb_DTuesday.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_DTuesday.Name = "cb_DTuesday"
        Me.cb_DTuesday.Size = New System.Drawing.Size(83, 20)
        Me.cb_DTuesday.TabIndex = 35
        Me.cb_DTuesday.Text = "Tuesday"
        Me.cb_DTuesday.UseVisualStyleBackColor = True
        '
        'cb_DFriday
        '
        Me.cb_DFriday.AutoSize = True
        Me.cb_DFriday.Location = New System.Drawing.Point(157, 32)
        Me.cb_DFriday.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_DFriday.Name = "cb_DFriday"
        Me.cb_DFriday.Size = New System.Drawing.Size(67, 20)
        Me.cb_DFriday.TabIndex = 44
        Me.cb_DFriday.Text = "Friday"
        Me.cb_DFriday.UseVisualStyleBackColor = True
        '
        'cb_DDays
        '
        Me.cb_DDays.AutoSize = True
        Me.cb_DDays.Location = New System.Drawing.Point(31, 143)
        Me.cb_DDays.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_DDays.Name = "cb_DDays"
        Me.cb_DDays.Size = New System.Drawing.Size(120, 20)
        Me.cb_DDays.TabIndex = 40
        Me.cb_DDays.Text = "Select All Days"
        Me.cb_DDays.UseVisualStyleBackColor = True
        Me.cb_DDays.Visible = False
        '
        'cb_DThursday
        '
        Me.cb_DThursday.AutoSize = True
        Me.cb_DThursday.Location = New System.Drawing.Point(31, 114)
        Me.cb_DThursday.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_DThursday.Name = "cb_DThursday"
        Me.cb_DThursday.Size = New System.Drawing.Size(86, 20)
        Me.cb_DThursday.TabIndex = 37
        Me.cb_DThursday.Text = "Thursday"
        Me.cb_DThursday.UseVisualStyleBackColor = True
        '
        'cb_dSaturday
        '
        Me.cb_dSaturday.AutoSize = True
        Me.cb_dSaturday.Location = New System.Drawing.Point(157, 59)
        Me.cb_dSaturday.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_dSaturday.Name = "cb_dSaturday"
        Me.cb_dSaturday.Size = New System.Drawing.Size(83, 20)
        Me.cb_dSaturday.TabIndex = 43
        Me.cb_dSaturday.Text = "Saturday"
        Me.cb_dSaturday.UseVisualStyleBackColor = True
        '
        'cb_DMonday
        '
        Me.cb_DMonday.AutoSize = True
        Me.cb_DMonday.Location = New System.Drawing.Point(31, 32)
        Me.cb_DMonday.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_DMonday.Name = "cb_DMonday"
        Me.cb_DMonday.Size = New System.Drawing.Size(78, 20)
        Me.cb_DMonday.TabIndex = 39
        Me.cb_DMonday.Text = "Monday"
        Me.cb_DMonday.UseVisualStyleBackColor = True
        '
        'cb_DSunday
        '
        Me.cb_DSunday.AutoSize = True
        Me.cb_DSunday.Location = New System.Drawing.Point(157, 86)
        Me.cb_DSunday.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_DSunday.Name = "cb_DSunday"
        Me.cb_DSunday.Size = New System.Drawing.Size(75, 20)
        Me.cb_DSunday.TabIndex = 42
        Me.cb_DSunday.Text = "Sunday"
        Me.cb_DSunday.UseVisualStyleBackColor = True
        '
        'cb_DMonths
        '
        Me.cb_DMonths.AutoSize = True
        Me.cb_DMonths.Location = New System.Drawing.Point(69, 289)
        Me.cb_DMonths.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_DMonths.Name = "cb_DMonths"
        Me.cb_DMonths.Size = New System.Drawing.Size(131, 20)
        Me.cb_DMonths.TabIndex = 36
        Me.cb_DMonths.Text = "Select All Months"
        Me.cb_DMonths.UseVisualStyleBackColor = True
        Me.cb_DMonths.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cb_DPJan)
        Me.GroupBox3.Controls.Add(Me.cb_DPJune)
        Me.GroupBox3.Controls.Add(Me.cb_DPMay)
        Me.GroupBox3.Controls.Add(Me.cb_DPApr)
        Me.GroupBox3.Controls.Add(Me.cb_DPFeb)
        Me.GroupBox3.Controls.Add(Me.cb_DPDec)
        Me.GroupBox3.Controls.Add(Me.cb_DPMar)
        Me.GroupBox3.Controls.Add(Me.cb_DPNov)
        Me.GroupBox3.Controls.Add(Me.cb_DPAug)
        Me.GroupBox3.Controls.Add(Me.cb_DPOct)
        Me.GroupBox3.Controls.Add(Me.cb_DPJuly)
        Me.GroupBox3.Controls.Add(Me.cb_DPSep)
        Me.GroupBox3.Location = New System.Drawing.Point(20, 89)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox3.Size = New System.Drawing.Size(372, 194)
        Me.GroupBox3.TabIndex = 84
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Total No. of Records (By Month)"
        '
        'cb_DPJan
        '
        Me.cb_DPJan.AutoSize = True
        Me.cb_DPJan.Location = New System.Drawing.Point(49, 27)
        Me.cb_DPJan.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_DPJan.Name = "cb_DPJan"
        Me.cb_DPJan.Size = New System.Drawing.Size(77, 20)
        Me.cb_DPJan.TabIndex = 30
        Me.cb_DPJan.Text = "January"
        Me.cb_DPJan.UseVisualStyleBackColor = True
        '
        'cb_DPJune
        '
        Me.cb_DPJune.AutoSize = True
        Me.cb_DPJune.Location = New System.Drawing.Point(49, 162)
        Me.cb_DPJune.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_DPJune.Name = "cb_DPJune"
        Me.cb_DPJune.Size = New System.Drawing.Size(58, 20)
        Me.cb_DPJune.TabIndex = 21
        Me.cb_DPJune.Text = "June"
        Me.cb_DPJune.UseVisualStyleBackColor = True
        '
        'cb_DPMay
        '
        Me.cb_DPMay.AutoSize = True
        Me.cb_DPMay.Location = New System.Drawing.Point(49, 135)
        Me.cb_DPMay.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_DPMay.Name = "cb_DPMay"
        Me.cb_DPMay.Size = New System.Drawing.Size(55, 20)
        Me.cb_DPMay.TabIndex = 24
        Me.cb_DPMay.Text = "May"
        Me.cb_DPMay.UseVisualStyleBackColor = True
        '
        'cb_DPApr
        '
        Me.cb_DPApr.AutoSize = True
        Me.cb_DPApr.Location = New System.Drawing.Point(49, 108)
        Me.cb_DPApr.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_DPApr.Name = "cb_DPApr"
        Me.cb_DPApr.Size = New System.Drawing.Size(56, 20)
        Me.cb_DPApr.TabIndex = 25
        Me.cb_DPApr.Text = "April"
        Me.cb_DPApr.UseVisualStyleBackColor = True
        '
        'cb_DPFeb
        '
        Me.cb_DPFeb.AutoSize = True
        Me.cb_DPFeb.Location = New System.Drawing.Point(49, 54)
        Me.cb_DPFeb.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_DPFeb.Name = "cb_DPFeb"
        Me.cb_DPFeb.Size = New System.Drawing.Size(83, 20)
        Me.cb_DPFeb.TabIndex = 31
        Me.cb_DPFeb.Text = "February"
        Me.cb_DPFeb.UseVisualStyleBackColor = True
        '
        'cb_DPDec
        '
        Me.cb_DPDec.AutoSize = True
        Me.cb_DPDec.Location = New System.Drawing.Point(204, 162)
        Me.cb_DPDec.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_DPDec.Name = "cb_DPDec"
        Me.cb_DPDec.Size = New System.Drawing.Size(93, 20)
        Me.cb_DPDec.TabIndex = 29
        Me.cb_DPDec.Text = "December"
        Me.cb_DPDec.UseVisualStyleBackColor = True
        '
        'cb_DPMar
        '
        Me.cb_DPMar.AutoSize = True
        Me.cb_DPMar.Location = New System.Drawing.Point(49, 81)
        Me.cb_DPMar.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_DPMar.Name = "cb_DPMar"
        Me.cb_DPMar.Size = New System.Drawing.Size(66, 20)
        Me.cb_DPMar.TabIndex = 32
        Me.cb_DPMar.Text = "March"
        Me.cb_DPMar.UseVisualStyleBackColor = True
        '
        'cb_DPNov
        '
        Me.cb_DPNov.AutoSize = True
        Me.cb_DPNov.Location = New System.Drawing.Point(204, 134)
        Me.cb_DPNov.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_DPNov.Name = "cb_DPNov"
        Me.cb_DPNov.Size = New System.Drawing.Size(93, 20)
        Me.cb_DPNov.TabIndex = 28
        Me.cb_DPNov.Text = "November"
        Me.cb_DPNov.UseVisualStyleBackColor = True
        '
        'cb_DPAug
        '
        Me.cb_DPAug.AutoSize = True
        Me.cb_DPAug.Location = New System.Drawing.Point(204, 54)
        Me.cb_DPAug.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_DPAug.Name = "cb_DPAug"
        Me.cb_DPAug.Size = New System.Drawing.Size(70, 20)
        Me.cb_DPAug.TabIndex = 19
        Me.cb_DPAug.Text = "August"
        Me.cb_DPAug.UseVisualStyleBackColor = True
        '
        'cb_DPOct
        '
        Me.cb_DPOct.AutoSize = True
        Me.cb_DPOct.Location = New System.Drawing.Point(204, 108)
        Me.cb_DPOct.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_DPOct.Name = "cb_DPOct"
        Me.cb_DPOct.Size = New System.Drawing.Size(77, 20)
        Me.cb_DPOct.TabIndex = 27
        Me.cb_DPOct.Text = "October"
        Me.cb_DPOct.UseVisualStyleBackColor = True
        '
        'cb_DPJuly
        '
        Me.cb_DPJuly.AutoSize = True
        Me.cb_DPJuly.Location = New System.Drawing.Point(204, 27)
        Me.cb_DPJuly.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_DPJuly.Name = "cb_DPJuly"
        Me.cb_DPJuly.Size = New System.Drawing.Size(53, 20)
        Me.cb_DPJuly.TabIndex = 20
        Me.cb_DPJuly.Text = "July"
        Me.cb_DPJuly.UseVisualStyleBackColor = True
        '
        'cb_DPSep
        '
        Me.cb_DPSep.AutoSize = True
        Me.cb_DPSep.Location = New System.Drawing.Point(204, 81)
        Me.cb_DPSep.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_DPSep.Name = "cb_DPSep"
        Me.cb_DPSep.Size = New System.Drawing.Size(96, 20)
        Me.cb_DPSep.TabIndex = 26
        Me.cb_DPSep.Text = "September"
        Me.cb_DPSep.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.cb_DNullValues)
        Me.GroupBox6.Controls.Add(Me.cb_DEarliestDate)
        Me.GroupBox6.Controls.Add(Me.cb_DLatestDate)
        Me.GroupBox6.Controls.Add(Me.cb_DNoRecords)
        Me.GroupBox6.Location = New System.Drawing.Point(20, 14)
        Me.GroupBox6.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox6.Size = New System.Drawing.Size(695, 69)
        Me.GroupBox6.TabIndex = 82
        Me.GroupBox6.TabStop = False
        '
        'cb_DNullValues
        '
        Me.cb_DNullValues.AutoSize = True
        Me.cb_DNullValues.Location = New System.Drawing.Point(204, 30)
        Me.cb_DNullValues.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_DNullValues.Name = "cb_DNullValues"
        Me.cb_DNullValues.Size = New System.Drawing.Size(155, 20)
        Me.cb_DNullValues.TabIndex = 22
        Me.cb_DNullValues.Text = "Number of Null Value"
        Me.cb_DNullValues.UseVisualStyleBackColor = True
        '
        'cb_DEarliestDate
        '
        Me.cb_DEarliestDate.AutoSize = True
        Me.cb_DEarliestDate.Location = New System.Drawing.Point(389, 30)
        Me.cb_DEarliestDate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_DEarliestDate.Name = "cb_DEarliestDate"
        Me.cb_DEarliestDate.Size = New System.Drawing.Size(106, 20)
        Me.cb_DEarliestDate.TabIndex = 45
        Me.cb_DEarliestDate.Text = "Earliest Date"
        Me.cb_DEarliestDate.UseVisualStyleBackColor = True
        '
        'cb_DLatestDate
        '
        Me.cb_DLatestDate.AutoSize = True
        Me.cb_DLatestDate.Location = New System.Drawing.Point(532, 30)
        Me.cb_DLatestDate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_DLatestDate.Name = "cb_DLatestDate"
        Me.cb_DLatestDate.Size = New System.Drawing.Size(97, 20)
        Me.cb_DLatestDate.TabIndex = 23
        Me.cb_DLatestDate.Text = "Latest Date"
        Me.cb_DLatestDate.UseVisualStyleBackColor = True
        '
        'cb_DNoRecords
        '
        Me.cb_DNoRecords.AutoSize = True
        Me.cb_DNoRecords.Location = New System.Drawing.Point(20, 30)
        Me.cb_DNoRecords.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_DNoRecords.Name = "cb_DNoRecords"
        Me.cb_DNoRecords.Size = New System.Drawing.Size(150, 20)
        Me.cb_DNoRecords.TabIndex = 33
        Me.cb_DNoRecords.Text = "Total No of Records"
        Me.cb_DNoRecords.UseVisualStyleBackColor = True
        '
        'btn_SetNumeric
        '
        Me.btn_SetNumeric.Location = New System.Drawing.Point(501, 266)
        Me.btn_SetNumeric.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btn_SetNumeric.Name = "btn_SetNumeric"
        Me.btn_SetNumeric.Size = New System.Drawing.Size(197, 32)
        Me.btn_SetNumeric.TabIndex = 103
        Me.btn_SetNumeric.Text = "Retain Settings"
        Me.btn_SetNumeric.UseVisualStyleBackColor = True
        '
        'cb_NSelectAll
        '
        Me.cb_NSelectAll.AutoSize = True
        Me.cb_NSelectAll.Location = New System.Drawing.Point(43, 273)
        Me.cb_NSelectAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_NSelectAll.Name = "cb_NSelectAll"
        Me.cb_NSelectAll.Size = New System.Drawing.Size(194, 20)
        Me.cb_NSelectAll.TabIndex = 102
        Me.cb_NSelectAll.Text = "Select All Numeric Statistics"
        Me.cb_NSelectAll.UseVisualStyleBackColor = True
        '
        'cb_NAveragePositive
        '
        Me.cb_NAveragePositive.AutoSize = True
        Me.cb_NAveragePositive.Location = New System.Drawing.Point(41, 39)
        Me.cb_NAveragePositive.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_NAveragePositive.Name = "cb_NAveragePositive"
        Me.cb_NAveragePositive.Size = New System.Drawing.Size(201, 20)
        Me.cb_NAveragePositive.TabIndex = 101
        Me.cb_NAveragePositive.Text = "Average of Positive Records"
        Me.cb_NAveragePositive.UseVisualStyleBackColor = True
        '
        'cb_NNumberNegetive
        '
        Me.cb_NNumberNegetive.AutoSize = True
        Me.cb_NNumberNegetive.Location = New System.Drawing.Point(41, 68)
        Me.cb_NNumberNegetive.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_NNumberNegetive.Name = "cb_NNumberNegetive"
        Me.cb_NNumberNegetive.Size = New System.Drawing.Size(177, 20)
        Me.cb_NNumberNegetive.TabIndex = 100
        Me.cb_NNumberNegetive.Text = "No. of Negative Records"
        Me.cb_NNumberNegetive.UseVisualStyleBackColor = True
        '
        'cb_NSumNegetive
        '
        Me.cb_NSumNegetive.AutoSize = True
        Me.cb_NSumNegetive.Location = New System.Drawing.Point(41, 123)
        Me.cb_NSumNegetive.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_NSumNegetive.Name = "cb_NSumNegetive"
        Me.cb_NSumNegetive.Size = New System.Drawing.Size(183, 20)
        Me.cb_NSumNegetive.TabIndex = 99
        Me.cb_NSumNegetive.Text = "Sum of Negative Records"
        Me.cb_NSumNegetive.UseVisualStyleBackColor = True
        '
        'cb_NAverageNegetive
        '
        Me.cb_NAverageNegetive.AutoSize = True
        Me.cb_NAverageNegetive.Location = New System.Drawing.Point(281, 39)
        Me.cb_NAverageNegetive.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_NAverageNegetive.Name = "cb_NAverageNegetive"
        Me.cb_NAverageNegetive.Size = New System.Drawing.Size(208, 20)
        Me.cb_NAverageNegetive.TabIndex = 98
        Me.cb_NAverageNegetive.Text = "Average of Negative Records"
        Me.cb_NAverageNegetive.UseVisualStyleBackColor = True
        '
        'cb_NNetvalue
        '
        Me.cb_NNetvalue.AutoSize = True
        Me.cb_NNetvalue.Location = New System.Drawing.Point(40, 181)
        Me.cb_NNetvalue.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_NNetvalue.Name = "cb_NNetvalue"
        Me.cb_NNetvalue.Size = New System.Drawing.Size(83, 20)
        Me.cb_NNetvalue.TabIndex = 97
        Me.cb_NNetvalue.Text = "Netvalue"
        Me.cb_NNetvalue.UseVisualStyleBackColor = True
        '
        'cb_NAbsolute
        '
        Me.cb_NAbsolute.AutoSize = True
        Me.cb_NAbsolute.Location = New System.Drawing.Point(521, 154)
        Me.cb_NAbsolute.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_NAbsolute.Name = "cb_NAbsolute"
        Me.cb_NAbsolute.Size = New System.Drawing.Size(120, 20)
        Me.cb_NAbsolute.TabIndex = 96
        Me.cb_NAbsolute.Text = "Absolute Value"
        Me.cb_NAbsolute.UseVisualStyleBackColor = True
        '
        'cb_NMaxValue
        '
        Me.cb_NMaxValue.AutoSize = True
        Me.cb_NMaxValue.Location = New System.Drawing.Point(281, 153)
        Me.cb_NMaxValue.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_NMaxValue.Name = "cb_NMaxValue"
        Me.cb_NMaxValue.Size = New System.Drawing.Size(124, 20)
        Me.cb_NMaxValue.TabIndex = 95
        Me.cb_NMaxValue.Text = "Maximum Value"
        Me.cb_NMaxValue.UseVisualStyleBackColor = True
        '
        'cb_NMinValue
        '
        Me.cb_NMinValue.AutoSize = True
        Me.cb_NMinValue.Location = New System.Drawing.Point(41, 153)
        Me.cb_NMinValue.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_NMinValue.Name = "cb_NMinValue"
        Me.cb_NMinValue.Size = New System.Drawing.Size(120, 20)
        Me.cb_NMinValue.TabIndex = 94
        Me.cb_NMinValue.Text = "Minimum Value"
        Me.cb_NMinValue.UseVisualStyleBackColor = True
        '
        'cb_NNumberPositive
        '
        Me.cb_NNumberPositive.AutoSize = True
        Me.cb_NNumberPositive.Location = New System.Drawing.Point(281, 66)
        Me.cb_NNumberPositive.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_NNumberPositive.Name = "cb_NNumberPositive"
        Me.cb_NNumberPositive.Size = New System.Drawing.Size(170, 20)
        Me.cb_NNumberPositive.TabIndex = 93
        Me.cb_NNumberPositive.Text = "No. of Positive Records"
        Me.cb_NNumberPositive.UseVisualStyleBackColor = True
        '
        'cb_NNumberZeroValue
        '
        Me.cb_NNumberZeroValue.AutoSize = True
        Me.cb_NNumberZeroValue.Location = New System.Drawing.Point(281, 94)
        Me.cb_NNumberZeroValue.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_NNumberZeroValue.Name = "cb_NNumberZeroValue"
        Me.cb_NNumberZeroValue.Size = New System.Drawing.Size(188, 20)
        Me.cb_NNumberZeroValue.TabIndex = 92
        Me.cb_NNumberZeroValue.Text = "No. of Zero Value Records"
        Me.cb_NNumberZeroValue.UseVisualStyleBackColor = True
        '
        'cb_NRange
        '
        Me.cb_NRange.AutoSize = True
        Me.cb_NRange.Location = New System.Drawing.Point(281, 182)
        Me.cb_NRange.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_NRange.Name = "cb_NRange"
        Me.cb_NRange.Size = New System.Drawing.Size(70, 20)
        Me.cb_NRange.TabIndex = 91
        Me.cb_NRange.Text = "Range"
        Me.cb_NRange.UseVisualStyleBackColor = True
        '
        'cb_NVariance
        '
        Me.cb_NVariance.AutoSize = True
        Me.cb_NVariance.Location = New System.Drawing.Point(521, 182)
        Me.cb_NVariance.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_NVariance.Name = "cb_NVariance"
        Me.cb_NVariance.Size = New System.Drawing.Size(83, 20)
        Me.cb_NVariance.TabIndex = 90
        Me.cb_NVariance.Text = "Variance"
        Me.cb_NVariance.UseVisualStyleBackColor = True
        '
        'cb_NNullValues
        '
        Me.cb_NNullValues.AutoSize = True
        Me.cb_NNullValues.Location = New System.Drawing.Point(41, 96)
        Me.cb_NNullValues.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_NNullValues.Name = "cb_NNullValues"
        Me.cb_NNullValues.Size = New System.Drawing.Size(183, 20)
        Me.cb_NNullValues.TabIndex = 89
        Me.cb_NNullValues.Text = "No. of Null Value Records"
        Me.cb_NNullValues.UseVisualStyleBackColor = True
        '
        'cb_NSum
        '
        Me.cb_NSum.AutoSize = True
        Me.cb_NSum.Location = New System.Drawing.Point(521, 123)
        Me.cb_NSum.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_NSum.Name = "cb_NSum"
        Me.cb_NSum.Size = New System.Drawing.Size(143, 20)
        Me.cb_NSum.TabIndex = 88
        Me.cb_NSum.Text = "Sum of All Records"
        Me.cb_NSum.UseVisualStyleBackColor = True
        '
        'cb_NTotalRows
        '
        Me.cb_NTotalRows.AutoSize = True
        Me.cb_NTotalRows.Location = New System.Drawing.Point(521, 68)
        Me.cb_NTotalRows.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cb_NTotalRows.Name = "cb_NTotalRows"
        Me.cb_NTotalRows.Size = New System.Drawing.Size(153, 20)
        Me.cb_NTotalRows.TabIndex = 87
        Me.cb_NTotalRows.Text = "Total No. of Records"
        Me.cb_NTotalRows.UseVisualStyleBackColor = True
        '
        'Grp_NumericFld
        '
        Me.Grp_NumericFld.Controls.Add(Me.Label3)
        Me.Grp_NumericFld.Controls.Add(Me.Chk_InconsistentFormaula)
        Me.Grp_NumericFld.Controls.Add(Me.Chk_DistinctRecords)
        Me.Grp_NumericFld.Controls.Add(Me.Chk_Sum_PositiveRecords)
        Me.Grp_NumericFld.Controls.Add(Me.Chk_AvgAllRecords)
        Me.Grp_NumericFld.Controls.Add(Me.cb_NSelectAll)
        Me.Grp_NumericFld.Controls.Add(Me.btn_SetNumeric)
        Me.Grp_NumericFld.Controls.Add(Me.cb_NAveragePositive)
        Me.Grp_NumericFld.Controls.Add(Me.cb_NVariance)
        Me.Grp_NumericFld.Controls.Add(Me.cb_NAbsolute)
        Me.Grp_NumericFld.Controls.Add(Me.cb_NSumNegetive)
        Me.Grp_NumericFld.Controls.Add(Me.cb_NNumberZeroValue)
        Me.Grp_NumericFld.Controls.Add(Me.cb_NTotalRows)
        Me.Grp_NumericFld.Controls.Add(Me.cb_NNumberNegetive)
        Me.Grp_NumericFld.Controls.Add(Me.cb_NAverageNegetive)
        Me.Grp_NumericFld.Controls.Add(Me.cb_NMaxValue)
        Me.Grp_NumericFld.Controls.Add(Me.cb_NRange)
        Me.Grp_NumericFld.Controls.Add(Me.cb_NNullValues)
        Me.Grp_NumericFld.Controls.Add(Me.cb_NNumberPositive)
        Me.Grp_NumericFld.Controls.Add(Me.cb_NNetvalue)
        Me.Grp_NumericFld.Controls.Add(Me.cb_NMinValue)
        Me.Grp_NumericFld.Controls.Add(Me.cb_NSum)
        Me.Grp_NumericFld.Location = New System.Drawing.Point(16, 273)
        Me.Grp_NumericFld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_NumericFld.Name = "Grp_NumericFld"
        Me.Grp_NumericFld.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_NumericFld.Size = New System.Drawing.Size(733, 363)
        Me.Grp_NumericFld.TabIndex = 104
        Me.Grp_NumericFld.TabStop = False
        Me.Grp_NumericFld.Text = "Numeric Field Statistics :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(395, 266)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 16)
        Me.Label3.TabIndex = 108
        Me.Label3.Text = "(CUSTOMIZE)"
        '
        'Chk_InconsistentFormaula
        '
        Me.Chk_InconsistentFormaula.AutoSize = True
        Me.Chk_InconsistentFormaula.Location = New System.Drawing.Point(41, 210)
        Me.Chk_InconsistentFormaula.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_InconsistentFormaula.Name = "Chk_InconsistentFormaula"
        Me.Chk_InconsistentFormaula.Size = New System.Drawing.Size(247, 20)
        Me.Chk_InconsistentFormaula.TabIndex = 107
        Me.Chk_InconsistentFormaula.Text = "No. of Cells with Inconsistent Formula"
        Me.Chk_InconsistentFormaula.UseVisualStyleBackColor = True
        Me.Chk_InconsistentFormaula.Visible = False
        '
        'Chk_DistinctRecords
        '
        Me.Chk_DistinctRecords.AutoSize = True
        Me.Chk_DistinctRecords.Location = New System.Drawing.Point(521, 94)
        Me.Chk_DistinctRecords.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_DistinctRecords.Name = "Chk_DistinctRecords"
        Me.Chk_DistinctRecords.Size = New System.Drawing.Size(165, 20)
        Me.Chk_DistinctRecords.TabIndex = 106
        Me.Chk_DistinctRecords.Text = "No. of Distinct Records"
        Me.Chk_DistinctRecords.UseVisualStyleBackColor = True
        '
        'Chk_Sum_PositiveRecords
        '
        Me.Chk_Sum_PositiveRecords.AutoSize = True
        Me.Chk_Sum_PositiveRecords.Location = New System.Drawing.Point(281, 123)
        Me.Chk_Sum_PositiveRecords.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_Sum_PositiveRecords.Name = "Chk_Sum_PositiveRecords"
        Me.Chk_Sum_PositiveRecords.Size = New System.Drawing.Size(176, 20)
        Me.Chk_Sum_PositiveRecords.TabIndex = 105
        Me.Chk_Sum_PositiveRecords.Text = "Sum of Positive Records"
        Me.Chk_Sum_PositiveRecords.UseVisualStyleBackColor = True
        '
        'Chk_AvgAllRecords
        '
        Me.Chk_AvgAllRecords.AutoSize = True
        Me.Chk_AvgAllRecords.Location = New System.Drawing.Point(521, 39)
        Me.Chk_AvgAllRecords.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_AvgAllRecords.Name = "Chk_AvgAllRecords"
        Me.Chk_AvgAllRecords.Size = New System.Drawing.Size(168, 20)
        Me.Chk_AvgAllRecords.TabIndex = 104
        Me.Chk_AvgAllRecords.Text = "Average of All Records"
        Me.Chk_AvgAllRecords.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(16, 641)
        Me.Btn_Help.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(100, 28)
        Me.Btn_Help.TabIndex = 105
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'btn_Ok
        '
        Me.btn_Ok.Location = New System.Drawing.Point(541, 641)
        Me.btn_Ok.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btn_Ok.Name = "btn_Ok"
        Me.btn_Ok.Size = New System.Drawing.Size(100, 28)
        Me.btn_Ok.TabIndex = 106
        Me.btn_Ok.Text = "OK"
        Me.btn_Ok.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(649, 641)
        Me.Btn_Cancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(100, 28)
        Me.Btn_Cancel.TabIndex = 107
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_LoadDefaultSettings
        '
        Me.Btn_LoadDefaultSettings.Location = New System.Drawing.Point(240, 641)
        Me.Btn_LoadDefaultSettings.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_LoadDefaultSettings.Name = "Btn_LoadDefaultSettings"
        Me.Btn_LoadDefaultSettings.Size = New System.Drawing.Size(172, 28)
        Me.Btn_LoadDefaultSettings.TabIndex = 108
        Me.Btn_LoadDefaultSettings.Text = "Load Default Setting"
        Me.Btn_LoadDefaultSettings.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(124, 641)
        Me.Btn_QuickTip.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(100, 28)
        Me.Btn_QuickTip.TabIndex = 109
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_AnalysisStatistics_Validate_New
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(759, 672)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_LoadDefaultSettings)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.btn_Ok)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Grp_DateFld)
        Me.Controls.Add(Me.Grp_CharacterFld)
        Me.Controls.Add(Me.Grp_NumericFld)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Grp_DateFlds)
        Me.Controls.Add(Me.Grp_CharFlds)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_AnalysisStatistics_Validate_New"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Column Statistics"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Grp_DateFlds.ResumeLayout(False)
        Me.Grp_DateFlds.PerformLayout()
        Me.Grp_CharFlds.ResumeLayout(False)
        Me.Grp_CharFlds.PerformLayout()
        Me.Grp_CharacterFld.ResumeLayout(False)
        Me.Grp_CharacterFld.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.Grp_DateFld.ResumeLayout(False)
        Me.Grp_DateFld.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.Grp_NumericFld.ResumeLayout(False)
        Me.Grp_NumericFld.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
