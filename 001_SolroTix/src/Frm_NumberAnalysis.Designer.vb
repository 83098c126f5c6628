Partial Class Frm_NumberAnalysis
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_NumberAnalysis))
        Me.grp_NumberAnalysis = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_3DReports = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Opt_OR = New System.Windows.Forms.RadioButton()
        Me.Opt_AND = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Opt_MixedTrans = New System.Windows.Forms.RadioButton()
        Me.Opt_RoundedTrans = New System.Windows.Forms.RadioButton()
        Me.cbo_AmountColumn = New System.Windows.Forms.ComboBox()
        Me.lbl_AmountColumn = New System.Windows.Forms.Label()
        Me.Grp_RoundedTransactions = New System.Windows.Forms.GroupBox()
        Me.chk_IdentifyBlankTransactions = New System.Windows.Forms.CheckBox()
        Me.txt_OtherRoundedNumber = New System.Windows.Forms.TextBox()
        Me.chk_Identify_OtherTransactions = New System.Windows.Forms.CheckBox()
        Me.chk_Identify999Transactions = New System.Windows.Forms.CheckBox()
        Me.chk_IdentifyRoundedNum = New System.Windows.Forms.CheckBox()
        Me.grp_RoundBase = New System.Windows.Forms.GroupBox()
        Me.rbtn_100 = New System.Windows.Forms.CheckBox()
        Me.rbtn_10 = New System.Windows.Forms.CheckBox()
        Me.rbtn_1000 = New System.Windows.Forms.CheckBox()
        Me.rbtn_10000 = New System.Windows.Forms.CheckBox()
        Me.rbtn_100000 = New System.Windows.Forms.CheckBox()
        Me.rbtn_1000000 = New System.Windows.Forms.CheckBox()
        Me.chk_Identify0Transactions = New System.Windows.Forms.CheckBox()
        Me.Grp_MixedTransactions = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Rb_EntireContents = New System.Windows.Forms.RadioButton()
        Me.Rb_Contains = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NumericUpDown2 = New System.Windows.Forms.TextBox()
        Me.NumericUpDown1 = New System.Windows.Forms.TextBox()
        Me.NumericUpDownEndswith = New System.Windows.Forms.TextBox()
        Me.NumericUpDownBegin = New System.Windows.Forms.TextBox()
        Me.Lbl_MixedTranNote = New System.Windows.Forms.Label()
        Me.chk_End9 = New System.Windows.Forms.CheckBox()
        Me.lbl_HowManyCharacters1 = New System.Windows.Forms.Label()
        Me.chk_Begin9 = New System.Windows.Forms.CheckBox()
        Me.lbl_HowManyCharacters2 = New System.Windows.Forms.Label()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.SelectField = New System.Windows.Forms.TabPage()
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.ConditionRange = New System.Windows.Forms.TabPage()
        Me.GrpBoxAnalysisClassifyConditionRngedummy = New System.Windows.Forms.GroupBox()
        Me.GrpBoxRangeDummy = New System.Windows.Forms.GroupBox()
        Me.txtTo = New System.Windows.Forms.NumericUpDown()
        Me.txtFrom = New System.Windows.Forms.NumericUpDown()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.OptRange = New System.Windows.Forms.RadioButton()
        Me.OptAll = New System.Windows.Forms.RadioButton()
        Me.GrpBoxConditionDummy = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblEnterQuery = New System.Windows.Forms.Label()
        Me.txtCondition = New System.Windows.Forms.TextBox()
        Me.CmdFX = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.grp_NumberAnalysis.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Grp_RoundedTransactions.SuspendLayout()
        Me.grp_RoundBase.SuspendLayout()
        Me.Grp_MixedTransactions.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.SelectField.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxAnalysisClassifyConditionRngedummy.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp_ResultOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'grp_NumberAnalysis
        '
        Me.grp_NumberAnalysis.Controls.Add(Me.Label9)
        Me.grp_NumberAnalysis.Controls.Add(Me.Label8)
        Me.grp_NumberAnalysis.Controls.Add(Me.Label7)
        Me.grp_NumberAnalysis.Controls.Add(Me.GroupBox1)
        Me.grp_NumberAnalysis.Controls.Add(Me.Label1)
        Me.grp_NumberAnalysis.Controls.Add(Me.Opt_MixedTrans)
        Me.grp_NumberAnalysis.Controls.Add(Me.Opt_RoundedTrans)
        Me.grp_NumberAnalysis.Controls.Add(Me.cbo_AmountColumn)
        Me.grp_NumberAnalysis.Controls.Add(Me.lbl_AmountColumn)
        Me.grp_NumberAnalysis.Controls.Add(Me.Grp_RoundedTransactions)
        Me.grp_NumberAnalysis.Controls.Add(Me.Grp_MixedTransactions)
        Me.grp_NumberAnalysis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grp_NumberAnalysis.Location = New System.Drawing.Point(3, 3)
        Me.grp_NumberAnalysis.Name = "grp_NumberAnalysis"
        Me.grp_NumberAnalysis.Size = New System.Drawing.Size(491, 383)
        Me.grp_NumberAnalysis.TabIndex = 0
        Me.grp_NumberAnalysis.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(6, 65)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 44
        Me.Label9.Text = "STEP 3:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(6, 41)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 43
        Me.Label8.Text = "STEP 2:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(6, 14)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "STEP 1:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_3DReports)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Opt_OR)
        Me.GroupBox1.Controls.Add(Me.Opt_AND)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 331)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(472, 45)
        Me.GroupBox1.TabIndex = 24
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Condition Type :"
        '
        'Chk_3DReports
        '
        Me.Chk_3DReports.AutoSize = True
        Me.Chk_3DReports.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_3DReports.Location = New System.Drawing.Point(332, 19)
        Me.Chk_3DReports.Name = "Chk_3DReports"
        Me.Chk_3DReports.Size = New System.Drawing.Size(80, 17)
        Me.Chk_3DReports.TabIndex = 77
        Me.Chk_3DReports.Text = "3D Reports"
        Me.Chk_3DReports.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(29, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 13)
        Me.Label6.TabIndex = 38
        Me.Label6.Text = "(CUSTOMIZE)"
        '
        'Opt_OR
        '
        Me.Opt_OR.AutoSize = True
        Me.Opt_OR.Checked = True
        Me.Opt_OR.Location = New System.Drawing.Point(117, 19)
        Me.Opt_OR.Name = "Opt_OR"
        Me.Opt_OR.Size = New System.Drawing.Size(41, 17)
        Me.Opt_OR.TabIndex = 22
        Me.Opt_OR.TabStop = True
        Me.Opt_OR.Text = "OR"
        Me.Opt_OR.UseVisualStyleBackColor = True
        '
        'Opt_AND
        '
        Me.Opt_AND.AutoSize = True
        Me.Opt_AND.Location = New System.Drawing.Point(199, 19)
        Me.Opt_AND.Name = "Opt_AND"
        Me.Opt_AND.Size = New System.Drawing.Size(48, 17)
        Me.Opt_AND.TabIndex = 21
        Me.Opt_AND.Text = "AND"
        Me.Opt_AND.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(58, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Analysis Options :"
        '
        'Opt_MixedTrans
        '
        Me.Opt_MixedTrans.AutoSize = True
        Me.Opt_MixedTrans.Location = New System.Drawing.Point(301, 39)
        Me.Opt_MixedTrans.Name = "Opt_MixedTrans"
        Me.Opt_MixedTrans.Size = New System.Drawing.Size(117, 17)
        Me.Opt_MixedTrans.TabIndex = 21
        Me.Opt_MixedTrans.Text = "Mixed Transactions"
        Me.Opt_MixedTrans.UseVisualStyleBackColor = True
        '
        'Opt_RoundedTrans
        '
        Me.Opt_RoundedTrans.AutoSize = True
        Me.Opt_RoundedTrans.Checked = True
        Me.Opt_RoundedTrans.Location = New System.Drawing.Point(162, 39)
        Me.Opt_RoundedTrans.Name = "Opt_RoundedTrans"
        Me.Opt_RoundedTrans.Size = New System.Drawing.Size(133, 17)
        Me.Opt_RoundedTrans.TabIndex = 20
        Me.Opt_RoundedTrans.TabStop = True
        Me.Opt_RoundedTrans.Text = "Rounded Transactions"
        Me.Opt_RoundedTrans.UseVisualStyleBackColor = True
        '
        'cbo_AmountColumn
        '
        Me.cbo_AmountColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_AmountColumn.FormattingEnabled = True
        Me.cbo_AmountColumn.Location = New System.Drawing.Point(162, 11)
        Me.cbo_AmountColumn.Name = "cbo_AmountColumn"
        Me.cbo_AmountColumn.Size = New System.Drawing.Size(243, 21)
        Me.cbo_AmountColumn.TabIndex = 1
        '
        'lbl_AmountColumn
        '
        Me.lbl_AmountColumn.AutoSize = True
        Me.lbl_AmountColumn.Location = New System.Drawing.Point(58, 14)
        Me.lbl_AmountColumn.Name = "lbl_AmountColumn"
        Me.lbl_AmountColumn.Size = New System.Drawing.Size(89, 13)
        Me.lbl_AmountColumn.TabIndex = 0
        Me.lbl_AmountColumn.Text = "Analysis Column :"
        '
        'Grp_RoundedTransactions
        '
        Me.Grp_RoundedTransactions.Controls.Add(Me.chk_IdentifyBlankTransactions)
        Me.Grp_RoundedTransactions.Controls.Add(Me.txt_OtherRoundedNumber)
        Me.Grp_RoundedTransactions.Controls.Add(Me.chk_Identify_OtherTransactions)
        Me.Grp_RoundedTransactions.Controls.Add(Me.chk_Identify999Transactions)
        Me.Grp_RoundedTransactions.Controls.Add(Me.chk_IdentifyRoundedNum)
        Me.Grp_RoundedTransactions.Controls.Add(Me.grp_RoundBase)
        Me.Grp_RoundedTransactions.Controls.Add(Me.chk_Identify0Transactions)
        Me.Grp_RoundedTransactions.Location = New System.Drawing.Point(14, 81)
        Me.Grp_RoundedTransactions.Name = "Grp_RoundedTransactions"
        Me.Grp_RoundedTransactions.Size = New System.Drawing.Size(472, 244)
        Me.Grp_RoundedTransactions.TabIndex = 19
        Me.Grp_RoundedTransactions.TabStop = False
        Me.Grp_RoundedTransactions.Text = "Find Rounded Number Transaction :"
        '
        'chk_IdentifyBlankTransactions
        '
        Me.chk_IdentifyBlankTransactions.AutoSize = True
        Me.chk_IdentifyBlankTransactions.Location = New System.Drawing.Point(18, 177)
        Me.chk_IdentifyBlankTransactions.Name = "chk_IdentifyBlankTransactions"
        Me.chk_IdentifyBlankTransactions.Size = New System.Drawing.Size(154, 17)
        Me.chk_IdentifyBlankTransactions.TabIndex = 21
        Me.chk_IdentifyBlankTransactions.Text = "Identify Blank Transactions"
        Me.chk_IdentifyBlankTransactions.UseVisualStyleBackColor = True
        '
        'txt_OtherRoundedNumber
        '
        Me.txt_OtherRoundedNumber.Enabled = False
        Me.txt_OtherRoundedNumber.Location = New System.Drawing.Point(84, 212)
        Me.txt_OtherRoundedNumber.Name = "txt_OtherRoundedNumber"
        Me.txt_OtherRoundedNumber.Size = New System.Drawing.Size(100, 20)
        Me.txt_OtherRoundedNumber.TabIndex = 20
        '
        'chk_Identify_OtherTransactions
        '
        Me.chk_Identify_OtherTransactions.AutoSize = True
        Me.chk_Identify_OtherTransactions.Location = New System.Drawing.Point(18, 212)
        Me.chk_Identify_OtherTransactions.Name = "chk_Identify_OtherTransactions"
        Me.chk_Identify_OtherTransactions.Size = New System.Drawing.Size(57, 17)
        Me.chk_Identify_OtherTransactions.TabIndex = 19
        Me.chk_Identify_OtherTransactions.Text = "Others"
        Me.chk_Identify_OtherTransactions.UseVisualStyleBackColor = True
        '
        'chk_Identify999Transactions
        '
        Me.chk_Identify999Transactions.AutoSize = True
        Me.chk_Identify999Transactions.Location = New System.Drawing.Point(18, 106)
        Me.chk_Identify999Transactions.Name = "chk_Identify999Transactions"
        Me.chk_Identify999Transactions.Size = New System.Drawing.Size(149, 17)
        Me.chk_Identify999Transactions.TabIndex = 10
        Me.chk_Identify999Transactions.Text = "Identify '999' Transactions"
        Me.chk_Identify999Transactions.UseVisualStyleBackColor = True
        '
        'chk_IdentifyRoundedNum
        '
        Me.chk_IdentifyRoundedNum.AutoSize = True
        Me.chk_IdentifyRoundedNum.Location = New System.Drawing.Point(18, 21)
        Me.chk_IdentifyRoundedNum.Name = "chk_IdentifyRoundedNum"
        Me.chk_IdentifyRoundedNum.Size = New System.Drawing.Size(152, 17)
        Me.chk_IdentifyRoundedNum.TabIndex = 2
        Me.chk_IdentifyRoundedNum.Text = "Identify Rounded Numbers"
        Me.chk_IdentifyRoundedNum.UseVisualStyleBackColor = True
        '
        'grp_RoundBase
        '
        Me.grp_RoundBase.Controls.Add(Me.rbtn_100)
        Me.grp_RoundBase.Controls.Add(Me.rbtn_10)
        Me.grp_RoundBase.Controls.Add(Me.rbtn_1000)
        Me.grp_RoundBase.Controls.Add(Me.rbtn_10000)
        Me.grp_RoundBase.Controls.Add(Me.rbtn_100000)
        Me.grp_RoundBase.Controls.Add(Me.rbtn_1000000)
        Me.grp_RoundBase.Location = New System.Drawing.Point(32, 50)
        Me.grp_RoundBase.Name = "grp_RoundBase"
        Me.grp_RoundBase.Size = New System.Drawing.Size(384, 52)
        Me.grp_RoundBase.TabIndex = 18
        Me.grp_RoundBase.TabStop = False
        Me.grp_RoundBase.Text = "Rounding Base"
        '
        'rbtn_100
        '
        Me.rbtn_100.AutoSize = True
        Me.rbtn_100.Location = New System.Drawing.Point(62, 23)
        Me.rbtn_100.Name = "rbtn_100"
        Me.rbtn_100.Size = New System.Drawing.Size(44, 17)
        Me.rbtn_100.TabIndex = 8
        Me.rbtn_100.Text = "100"
        Me.rbtn_100.UseVisualStyleBackColor = True
        '
        'rbtn_10
        '
        Me.rbtn_10.AutoSize = True
        Me.rbtn_10.Location = New System.Drawing.Point(18, 23)
        Me.rbtn_10.Name = "rbtn_10"
        Me.rbtn_10.Size = New System.Drawing.Size(38, 17)
        Me.rbtn_10.TabIndex = 7
        Me.rbtn_10.Text = "10"
        Me.rbtn_10.UseVisualStyleBackColor = True
        '
        'rbtn_1000
        '
        Me.rbtn_1000.AutoSize = True
        Me.rbtn_1000.Location = New System.Drawing.Point(111, 23)
        Me.rbtn_1000.Name = "rbtn_1000"
        Me.rbtn_1000.Size = New System.Drawing.Size(53, 17)
        Me.rbtn_1000.TabIndex = 9
        Me.rbtn_1000.Text = "1,000"
        Me.rbtn_1000.UseVisualStyleBackColor = True
        '
        'rbtn_10000
        '
        Me.rbtn_10000.AutoSize = True
        Me.rbtn_10000.Location = New System.Drawing.Point(166, 23)
        Me.rbtn_10000.Name = "rbtn_10000"
        Me.rbtn_10000.Size = New System.Drawing.Size(59, 17)
        Me.rbtn_10000.TabIndex = 10
        Me.rbtn_10000.Text = "10,000"
        Me.rbtn_10000.UseVisualStyleBackColor = True
        '
        'rbtn_100000
        '
        Me.rbtn_100000.AutoSize = True
        Me.rbtn_100000.Location = New System.Drawing.Point(229, 23)
        Me.rbtn_100000.Name = "rbtn_100000"
        Me.rbtn_100000.Size = New System.Drawing.Size(65, 17)
        Me.rbtn_100000.TabIndex = 11
        Me.rbtn_100000.Text = "100,000"
        Me.rbtn_100000.UseVisualStyleBackColor = True
        '
        'rbtn_1000000
        '
        Me.rbtn_1000000.AutoSize = True
        Me.rbtn_1000000.Location = New System.Drawing.Point(300, 23)
        Me.rbtn_1000000.Name = "rbtn_1000000"
        Me.rbtn_1000000.Size = New System.Drawing.Size(74, 17)
        Me.rbtn_1000000.TabIndex = 12
        Me.rbtn_1000000.Text = "1,000,000"
        Me.rbtn_1000000.UseVisualStyleBackColor = True
        '
        'chk_Identify0Transactions
        '
        Me.chk_Identify0Transactions.AutoSize = True
        Me.chk_Identify0Transactions.Location = New System.Drawing.Point(18, 141)
        Me.chk_Identify0Transactions.Name = "chk_Identify0Transactions"
        Me.chk_Identify0Transactions.Size = New System.Drawing.Size(137, 17)
        Me.chk_Identify0Transactions.TabIndex = 11
        Me.chk_Identify0Transactions.Text = "Identify '0' Transactions"
        Me.chk_Identify0Transactions.UseVisualStyleBackColor = True
        '
        'Grp_MixedTransactions
        '
        Me.Grp_MixedTransactions.Controls.Add(Me.GroupBox2)
        Me.Grp_MixedTransactions.Controls.Add(Me.Label4)
        Me.Grp_MixedTransactions.Controls.Add(Me.Label3)
        Me.Grp_MixedTransactions.Controls.Add(Me.NumericUpDown2)
        Me.Grp_MixedTransactions.Controls.Add(Me.NumericUpDown1)
        Me.Grp_MixedTransactions.Controls.Add(Me.NumericUpDownEndswith)
        Me.Grp_MixedTransactions.Controls.Add(Me.NumericUpDownBegin)
        Me.Grp_MixedTransactions.Controls.Add(Me.Lbl_MixedTranNote)
        Me.Grp_MixedTransactions.Controls.Add(Me.chk_End9)
        Me.Grp_MixedTransactions.Controls.Add(Me.lbl_HowManyCharacters1)
        Me.Grp_MixedTransactions.Controls.Add(Me.chk_Begin9)
        Me.Grp_MixedTransactions.Controls.Add(Me.lbl_HowManyCharacters2)
        Me.Grp_MixedTransactions.Location = New System.Drawing.Point(14, 82)
        Me.Grp_MixedTransactions.Name = "Grp_MixedTransactions"
        Me.Grp_MixedTransactions.Size = New System.Drawing.Size(472, 244)
        Me.Grp_MixedTransactions.TabIndex = 21
        Me.Grp_MixedTransactions.TabStop = False
        Me.Grp_MixedTransactions.Text = "Mixed Transactions"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Rb_EntireContents)
        Me.GroupBox2.Controls.Add(Me.Rb_Contains)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 191)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(451, 43)
        Me.GroupBox2.TabIndex = 30
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Find Options :"
        '
        'Rb_EntireContents
        '
        Me.Rb_EntireContents.AutoSize = True
        Me.Rb_EntireContents.Location = New System.Drawing.Point(239, 16)
        Me.Rb_EntireContents.Name = "Rb_EntireContents"
        Me.Rb_EntireContents.Size = New System.Drawing.Size(150, 17)
        Me.Rb_EntireContents.TabIndex = 3
        Me.Rb_EntireContents.Text = "Match Entire Cell Contents"
        Me.Rb_EntireContents.UseVisualStyleBackColor = True
        '
        'Rb_Contains
        '
        Me.Rb_Contains.AutoSize = True
        Me.Rb_Contains.Checked = True
        Me.Rb_Contains.Location = New System.Drawing.Point(107, 16)
        Me.Rb_Contains.Name = "Rb_Contains"
        Me.Rb_Contains.Size = New System.Drawing.Size(119, 17)
        Me.Rb_Contains.TabIndex = 2
        Me.Rb_Contains.TabStop = True
        Me.Rb_Contains.Text = "Match Cell Contains"
        Me.Rb_Contains.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(454, 13)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Selected Options : AND Means, Result will show begin with 99 and End With 000 tra" & _
    "nsactions."
        Me.Label4.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 103)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(435, 13)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Selected Options : OR Means, Result will show begin with 99 or End with 000 tran" & _
    "sactions."
        Me.Label3.Visible = False
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Location = New System.Drawing.Point(312, 76)
        Me.NumericUpDown2.MaxLength = 1
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(47, 20)
        Me.NumericUpDown2.TabIndex = 27
        Me.NumericUpDown2.Text = "1"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(312, 47)
        Me.NumericUpDown1.MaxLength = 1
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(47, 20)
        Me.NumericUpDown1.TabIndex = 26
        Me.NumericUpDown1.Text = "1"
        '
        'NumericUpDownEndswith
        '
        Me.NumericUpDownEndswith.Location = New System.Drawing.Point(127, 75)
        Me.NumericUpDownEndswith.MaxLength = 1
        Me.NumericUpDownEndswith.Name = "NumericUpDownEndswith"
        Me.NumericUpDownEndswith.Size = New System.Drawing.Size(47, 20)
        Me.NumericUpDownEndswith.TabIndex = 25
        Me.NumericUpDownEndswith.Text = "0"
        '
        'NumericUpDownBegin
        '
        Me.NumericUpDownBegin.Location = New System.Drawing.Point(127, 47)
        Me.NumericUpDownBegin.MaxLength = 1
        Me.NumericUpDownBegin.Name = "NumericUpDownBegin"
        Me.NumericUpDownBegin.Size = New System.Drawing.Size(47, 20)
        Me.NumericUpDownBegin.TabIndex = 24
        Me.NumericUpDownBegin.Text = "0"
        '
        'Lbl_MixedTranNote
        '
        Me.Lbl_MixedTranNote.AutoSize = True
        Me.Lbl_MixedTranNote.Location = New System.Drawing.Point(9, 120)
        Me.Lbl_MixedTranNote.Name = "Lbl_MixedTranNote"
        Me.Lbl_MixedTranNote.Size = New System.Drawing.Size(302, 65)
        Me.Lbl_MixedTranNote.TabIndex = 23
        Me.Lbl_MixedTranNote.Text = "Note :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Begin With - 9   No of Characters - 2 then Result Begin with 99" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "End With - 0   No Of Characters -3" & _
    "  then Result End With 000"
        '
        'chk_End9
        '
        Me.chk_End9.AutoSize = True
        Me.chk_End9.Location = New System.Drawing.Point(43, 76)
        Me.chk_End9.Name = "chk_End9"
        Me.chk_End9.Size = New System.Drawing.Size(70, 17)
        Me.chk_End9.TabIndex = 13
        Me.chk_End9.Text = "End With"
        Me.chk_End9.UseVisualStyleBackColor = True
        '
        'lbl_HowManyCharacters1
        '
        Me.lbl_HowManyCharacters1.AutoSize = True
        Me.lbl_HowManyCharacters1.Location = New System.Drawing.Point(219, 48)
        Me.lbl_HowManyCharacters1.Name = "lbl_HowManyCharacters1"
        Me.lbl_HowManyCharacters1.Size = New System.Drawing.Size(87, 13)
        Me.lbl_HowManyCharacters1.TabIndex = 14
        Me.lbl_HowManyCharacters1.Text = "No of Characters"
        '
        'chk_Begin9
        '
        Me.chk_Begin9.AutoSize = True
        Me.chk_Begin9.Location = New System.Drawing.Point(43, 47)
        Me.chk_Begin9.Name = "chk_Begin9"
        Me.chk_Begin9.Size = New System.Drawing.Size(78, 17)
        Me.chk_Begin9.TabIndex = 12
        Me.chk_Begin9.Text = "Begin With"
        Me.chk_Begin9.UseVisualStyleBackColor = True
        '
        'lbl_HowManyCharacters2
        '
        Me.lbl_HowManyCharacters2.AutoSize = True
        Me.lbl_HowManyCharacters2.Location = New System.Drawing.Point(219, 77)
        Me.lbl_HowManyCharacters2.Name = "lbl_HowManyCharacters2"
        Me.lbl_HowManyCharacters2.Size = New System.Drawing.Size(89, 13)
        Me.lbl_HowManyCharacters2.TabIndex = 15
        Me.lbl_HowManyCharacters2.Text = "No Of Characters"
        '
        'btn_Help
        '
        Me.btn_Help.Location = New System.Drawing.Point(7, 457)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(75, 25)
        Me.btn_Help.TabIndex = 1
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(356, 457)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(75, 25)
        Me.btn_OK.TabIndex = 2
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Location = New System.Drawing.Point(433, 457)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(75, 25)
        Me.btn_Cancel.TabIndex = 3
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Input)
        Me.TabControl1.Controls.Add(Me.SelectField)
        Me.TabControl1.Controls.Add(Me.ConditionRange)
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
        Me.TabControl1.DisplayStyleProvider.Radius = 16
        Me.TabControl1.DisplayStyleProvider.ShowTabCloser = False
        Me.TabControl1.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.TabControl1.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(505, 420)
        Me.TabControl1.TabIndex = 6
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlClassifyInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.grp_NumberAnalysis)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(497, 389)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'SelectField
        '
        Me.SelectField.BackColor = System.Drawing.SystemColors.Control
        Me.SelectField.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.SelectField.Controls.Add(Me.Label2)
        Me.SelectField.Controls.Add(Me.Lst_SelInputFld)
        Me.SelectField.Location = New System.Drawing.Point(4, 27)
        Me.SelectField.Name = "SelectField"
        Me.SelectField.Size = New System.Drawing.Size(497, 389)
        Me.SelectField.TabIndex = 3
        Me.SelectField.Text = "Select Fields"
        '
        'Chk_LstSelFldSelAll
        '
        Me.Chk_LstSelFldSelAll.AutoSize = True
        Me.Chk_LstSelFldSelAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_LstSelFldSelAll.Location = New System.Drawing.Point(26, 263)
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_LstSelFldSelAll.TabIndex = 41
        Me.Chk_LstSelFldSelAll.Text = "Select &All"
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(23, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Selected Fields:"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(26, 48)
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(341, 199)
        Me.Lst_SelInputFld.TabIndex = 39
        '
        'ConditionRange
        '
        Me.ConditionRange.AccessibleName = "tabCtrlClassifyConditionRange"
        Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
        Me.ConditionRange.Controls.Add(Me.GrpBoxAnalysisClassifyConditionRngedummy)
        Me.ConditionRange.Location = New System.Drawing.Point(4, 27)
        Me.ConditionRange.Name = "ConditionRange"
        Me.ConditionRange.Padding = New System.Windows.Forms.Padding(3)
        Me.ConditionRange.Size = New System.Drawing.Size(497, 389)
        Me.ConditionRange.TabIndex = 1
        Me.ConditionRange.Text = "Condition"
        '
        'GrpBoxAnalysisClassifyConditionRngedummy
        '
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Controls.Add(Me.GrpBoxRangeDummy)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Controls.Add(Me.GrpBoxConditionDummy)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Location = New System.Drawing.Point(11, 6)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Name = "GrpBoxAnalysisClassifyConditionRngedummy"
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Size = New System.Drawing.Size(405, 291)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.TabIndex = 0
        Me.GrpBoxAnalysisClassifyConditionRngedummy.TabStop = False
        '
        'GrpBoxRangeDummy
        '
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptRange)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptAll)
        Me.GrpBoxRangeDummy.Location = New System.Drawing.Point(15, 138)
        Me.GrpBoxRangeDummy.Name = "GrpBoxRangeDummy"
        Me.GrpBoxRangeDummy.Size = New System.Drawing.Size(322, 130)
        Me.GrpBoxRangeDummy.TabIndex = 9
        Me.GrpBoxRangeDummy.TabStop = False
        Me.GrpBoxRangeDummy.Text = "Range"
        Me.GrpBoxRangeDummy.Visible = False
        '
        'txtTo
        '
        Me.txtTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTo.Location = New System.Drawing.Point(239, 81)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(77, 20)
        Me.txtTo.TabIndex = 5
        '
        'txtFrom
        '
        Me.txtFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFrom.Location = New System.Drawing.Point(138, 81)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(66, 20)
        Me.txtFrom.TabIndex = 4
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTo.Location = New System.Drawing.Point(210, 83)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(23, 13)
        Me.lblTo.TabIndex = 3
        Me.lblTo.Text = "&To:"
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFrom.Location = New System.Drawing.Point(99, 83)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(33, 13)
        Me.lblFrom.TabIndex = 2
        Me.lblFrom.Text = "Fro&m:"
        '
        'OptRange
        '
        Me.OptRange.AutoSize = True
        Me.OptRange.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptRange.Location = New System.Drawing.Point(19, 81)
        Me.OptRange.Name = "OptRange"
        Me.OptRange.Size = New System.Drawing.Size(57, 17)
        Me.OptRange.TabIndex = 1
        Me.OptRange.Text = "Range"
        Me.OptRange.UseVisualStyleBackColor = True
        '
        'OptAll
        '
        Me.OptAll.AutoSize = True
        Me.OptAll.Checked = True
        Me.OptAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptAll.Location = New System.Drawing.Point(19, 45)
        Me.OptAll.Name = "OptAll"
        Me.OptAll.Size = New System.Drawing.Size(36, 17)
        Me.OptAll.TabIndex = 0
        Me.OptAll.TabStop = True
        Me.OptAll.Text = "All"
        Me.OptAll.UseVisualStyleBackColor = True
        '
        'GrpBoxConditionDummy
        '
        Me.GrpBoxConditionDummy.Controls.Add(Me.Label10)
        Me.GrpBoxConditionDummy.Controls.Add(Me.lblEnterQuery)
        Me.GrpBoxConditionDummy.Controls.Add(Me.txtCondition)
        Me.GrpBoxConditionDummy.Controls.Add(Me.CmdFX)
        Me.GrpBoxConditionDummy.Location = New System.Drawing.Point(15, 19)
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.Size = New System.Drawing.Size(384, 72)
        Me.GrpBoxConditionDummy.TabIndex = 8
        Me.GrpBoxConditionDummy.TabStop = False
        Me.GrpBoxConditionDummy.Text = "Condition"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(6, 54)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(119, 13)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "(CLICK THIS BUTTON)"
        '
        'lblEnterQuery
        '
        Me.lblEnterQuery.AutoSize = True
        Me.lblEnterQuery.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEnterQuery.Location = New System.Drawing.Point(294, 50)
        Me.lblEnterQuery.Name = "lblEnterQuery"
        Me.lblEnterQuery.Size = New System.Drawing.Size(69, 13)
        Me.lblEnterQuery.TabIndex = 1
        Me.lblEnterQuery.Text = "(Enter Query)"
        '
        'txtCondition
        '
        Me.txtCondition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCondition.Location = New System.Drawing.Point(49, 22)
        Me.txtCondition.Multiline = True
        Me.txtCondition.Name = "txtCondition"
        Me.txtCondition.Size = New System.Drawing.Size(314, 25)
        Me.txtCondition.TabIndex = 1
        '
        'CmdFX
        '
        Me.CmdFX.Image = CType(resources.GetObject("CmdFX.Image"), System.Drawing.Image)
        Me.CmdFX.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CmdFX.Location = New System.Drawing.Point(9, 19)
        Me.CmdFX.Name = "CmdFX"
        Me.CmdFX.Size = New System.Drawing.Size(35, 30)
        Me.CmdFX.TabIndex = 0
        Me.CmdFX.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        Me.Grp_ResultOption.Location = New System.Drawing.Point(7, 421)
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.Size = New System.Drawing.Size(497, 31)
        Me.Grp_ResultOption.TabIndex = 52
        Me.Grp_ResultOption.TabStop = False
        '
        'Rb_ExcelSheet
        '
        Me.Rb_ExcelSheet.AutoSize = True
        Me.Rb_ExcelSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExcelSheet.Location = New System.Drawing.Point(243, 10)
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
        Me.Rb_ResultForm.Location = New System.Drawing.Point(101, 10)
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.Size = New System.Drawing.Size(81, 17)
        Me.Rb_ResultForm.TabIndex = 0
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.Text = "Result Form"
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(87, 457)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 25)
        Me.Btn_QuickTip.TabIndex = 53
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_NumberAnalysis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(511, 484)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Grp_ResultOption)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.btn_Help)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_NumberAnalysis"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Numeric"
        Me.grp_NumberAnalysis.ResumeLayout(False)
        Me.grp_NumberAnalysis.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Grp_RoundedTransactions.ResumeLayout(False)
        Me.Grp_RoundedTransactions.PerformLayout()
        Me.grp_RoundBase.ResumeLayout(False)
        Me.grp_RoundBase.PerformLayout()
        Me.Grp_MixedTransactions.ResumeLayout(False)
        Me.Grp_MixedTransactions.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.SelectField.ResumeLayout(False)
        Me.SelectField.PerformLayout()
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
