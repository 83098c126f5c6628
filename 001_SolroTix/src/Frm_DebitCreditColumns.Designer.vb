Partial Class Frm_DebitCreditColumns
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_DebitCreditColumns))
        Me.tlp_DebitCredit1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lb_DebitColumn = New System.Windows.Forms.GroupBox()
        Me.Grp_Split_Column = New System.Windows.Forms.GroupBox()
        Me.Chk_Rep_DrCr = New System.Windows.Forms.CheckBox()
        Me.cmb_AmountColumn = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Rb_NumberFormat = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Rb_Dr_Debit = New System.Windows.Forms.RadioButton()
        Me.chk_RetainNeagtiveSign = New System.Windows.Forms.CheckBox()
        Me.Rb_Cr_Credit = New System.Windows.Forms.RadioButton()
        Me.Rb_Symbol = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_RemoveNegSign = New System.Windows.Forms.CheckBox()
        Me.RB_Credit = New System.Windows.Forms.RadioButton()
        Me.Rb_Debit = New System.Windows.Forms.RadioButton()
        Me.lb_AmountColumn = New System.Windows.Forms.Label()
        Me.rad_OptionSplit = New System.Windows.Forms.RadioButton()
        Me.tlp_DebitCredit2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.grp_DebitCredit2 = New System.Windows.Forms.GroupBox()
        Me.Chk_Rep_DrCr1 = New System.Windows.Forms.CheckBox()
        Me.Grp_Combine_Column = New System.Windows.Forms.GroupBox()
        Me.cmb_DebitColumn = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Rb_minuscredit = New System.Windows.Forms.RadioButton()
        Me.Rb_minusdebit = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmb_CreditColumn = New System.Windows.Forms.ComboBox()
        Me.lb_CreditColumn = New System.Windows.Forms.Label()
        Me.rad_OptionCombine = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Chk_Rep_DrCr2 = New System.Windows.Forms.CheckBox()
        Me.Chk_CombineMultipleDrCr = New System.Windows.Forms.RadioButton()
        Me.Grp_Combine_MultipleCol = New System.Windows.Forms.GroupBox()
        Me.Rb_minuscredit1 = New System.Windows.Forms.RadioButton()
        Me.txt_selectRange = New System.Windows.Forms.TextBox()
        Me.Rb_minusdebit1 = New System.Windows.Forms.RadioButton()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Chk_RemoveEmptyRowsColumns = New System.Windows.Forms.CheckBox()
        Me.tlp_DebitCredit1.SuspendLayout()
        Me.lb_DebitColumn.SuspendLayout()
        Me.Grp_Split_Column.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tlp_DebitCredit2.SuspendLayout()
        Me.grp_DebitCredit2.SuspendLayout()
        Me.Grp_Combine_Column.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Grp_Combine_MultipleCol.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlp_DebitCredit1
        '
        Me.tlp_DebitCredit1.ColumnCount = 1
        Me.tlp_DebitCredit1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_DebitCredit1.Controls.Add(Me.lb_DebitColumn, 0, 0)
        Me.tlp_DebitCredit1.Controls.Add(Me.tlp_DebitCredit2, 0, 3)
        Me.tlp_DebitCredit1.Controls.Add(Me.grp_DebitCredit2, 0, 1)
        Me.tlp_DebitCredit1.Controls.Add(Me.GroupBox5, 0, 2)
        Me.tlp_DebitCredit1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_DebitCredit1.Location = New System.Drawing.Point(0, 0)
        Me.tlp_DebitCredit1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tlp_DebitCredit1.Name = "tlp_DebitCredit1"
        Me.tlp_DebitCredit1.RowCount = 4
        Me.tlp_DebitCredit1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_DebitCredit1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 165.0!))
        Me.tlp_DebitCredit1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 146.0!))
        Me.tlp_DebitCredit1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.tlp_DebitCredit1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlp_DebitCredit1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlp_DebitCredit1.Size = New System.Drawing.Size(684, 703)
        Me.tlp_DebitCredit1.TabIndex = 0
        '
        'lb_DebitColumn
        '
        Me.lb_DebitColumn.Controls.Add(Me.Grp_Split_Column)
        Me.lb_DebitColumn.Controls.Add(Me.rad_OptionSplit)
        Me.lb_DebitColumn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lb_DebitColumn.Location = New System.Drawing.Point(4, 4)
        Me.lb_DebitColumn.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lb_DebitColumn.Name = "lb_DebitColumn"
        Me.lb_DebitColumn.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lb_DebitColumn.Size = New System.Drawing.Size(676, 336)
        Me.lb_DebitColumn.TabIndex = 0
        Me.lb_DebitColumn.TabStop = False
        '
        'Grp_Split_Column
        '
        Me.Grp_Split_Column.Controls.Add(Me.Chk_Rep_DrCr)
        Me.Grp_Split_Column.Controls.Add(Me.cmb_AmountColumn)
        Me.Grp_Split_Column.Controls.Add(Me.GroupBox3)
        Me.Grp_Split_Column.Controls.Add(Me.lb_AmountColumn)
        Me.Grp_Split_Column.Location = New System.Drawing.Point(39, 43)
        Me.Grp_Split_Column.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_Split_Column.Name = "Grp_Split_Column"
        Me.Grp_Split_Column.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_Split_Column.Size = New System.Drawing.Size(633, 281)
        Me.Grp_Split_Column.TabIndex = 8
        Me.Grp_Split_Column.TabStop = False
        '
        'Chk_Rep_DrCr
        '
        Me.Chk_Rep_DrCr.AutoSize = True
        Me.Chk_Rep_DrCr.Location = New System.Drawing.Point(476, 21)
        Me.Chk_Rep_DrCr.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_Rep_DrCr.Name = "Chk_Rep_DrCr"
        Me.Chk_Rep_DrCr.Size = New System.Drawing.Size(132, 21)
        Me.Chk_Rep_DrCr.TabIndex = 3
        Me.Chk_Rep_DrCr.Text = "Replace Dr && Cr"
        Me.Chk_Rep_DrCr.UseVisualStyleBackColor = True
        '
        'cmb_AmountColumn
        '
        Me.cmb_AmountColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_AmountColumn.FormattingEnabled = True
        Me.cmb_AmountColumn.Location = New System.Drawing.Point(215, 16)
        Me.cmb_AmountColumn.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmb_AmountColumn.Name = "cmb_AmountColumn"
        Me.cmb_AmountColumn.Size = New System.Drawing.Size(217, 24)
        Me.cmb_AmountColumn.TabIndex = 2
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Rb_NumberFormat)
        Me.GroupBox3.Controls.Add(Me.GroupBox2)
        Me.GroupBox3.Controls.Add(Me.Rb_Symbol)
        Me.GroupBox3.Controls.Add(Me.GroupBox1)
        Me.GroupBox3.Location = New System.Drawing.Point(31, 52)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox3.Size = New System.Drawing.Size(587, 222)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Select Debit / Credit Options :"
        '
        'Rb_NumberFormat
        '
        Me.Rb_NumberFormat.AutoSize = True
        Me.Rb_NumberFormat.Location = New System.Drawing.Point(35, 126)
        Me.Rb_NumberFormat.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rb_NumberFormat.Name = "Rb_NumberFormat"
        Me.Rb_NumberFormat.Size = New System.Drawing.Size(367, 21)
        Me.Rb_NumberFormat.TabIndex = 8
        Me.Rb_NumberFormat.Text = "Identify Debit and Credit using Number Format (Dr/Cr)"
        Me.Rb_NumberFormat.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Rb_Dr_Debit)
        Me.GroupBox2.Controls.Add(Me.chk_RetainNeagtiveSign)
        Me.GroupBox2.Controls.Add(Me.Rb_Cr_Credit)
        Me.GroupBox2.Enabled = False
        Me.GroupBox2.Location = New System.Drawing.Point(35, 158)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Size = New System.Drawing.Size(513, 57)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Debit and Credit Options for Number"
        '
        'Rb_Dr_Debit
        '
        Me.Rb_Dr_Debit.AutoSize = True
        Me.Rb_Dr_Debit.Checked = True
        Me.Rb_Dr_Debit.Location = New System.Drawing.Point(47, 26)
        Me.Rb_Dr_Debit.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rb_Dr_Debit.Name = "Rb_Dr_Debit"
        Me.Rb_Dr_Debit.Size = New System.Drawing.Size(91, 21)
        Me.Rb_Dr_Debit.TabIndex = 8
        Me.Rb_Dr_Debit.TabStop = True
        Me.Rb_Dr_Debit.Text = "Dr's Debit"
        Me.Rb_Dr_Debit.UseVisualStyleBackColor = True
        '
        'chk_RetainNeagtiveSign
        '
        Me.chk_RetainNeagtiveSign.AutoSize = True
        Me.chk_RetainNeagtiveSign.Location = New System.Drawing.Point(341, 27)
        Me.chk_RetainNeagtiveSign.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chk_RetainNeagtiveSign.Name = "chk_RetainNeagtiveSign"
        Me.chk_RetainNeagtiveSign.Size = New System.Drawing.Size(159, 21)
        Me.chk_RetainNeagtiveSign.TabIndex = 3
        Me.chk_RetainNeagtiveSign.Text = "Retain negative sign"
        Me.chk_RetainNeagtiveSign.UseVisualStyleBackColor = True
        Me.chk_RetainNeagtiveSign.Visible = False
        '
        'Rb_Cr_Credit
        '
        Me.Rb_Cr_Credit.AutoSize = True
        Me.Rb_Cr_Credit.Location = New System.Drawing.Point(217, 26)
        Me.Rb_Cr_Credit.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rb_Cr_Credit.Name = "Rb_Cr_Credit"
        Me.Rb_Cr_Credit.Size = New System.Drawing.Size(94, 21)
        Me.Rb_Cr_Credit.TabIndex = 9
        Me.Rb_Cr_Credit.Text = "Cr's Credit"
        Me.Rb_Cr_Credit.UseVisualStyleBackColor = True
        '
        'Rb_Symbol
        '
        Me.Rb_Symbol.AutoSize = True
        Me.Rb_Symbol.Checked = True
        Me.Rb_Symbol.Location = New System.Drawing.Point(35, 26)
        Me.Rb_Symbol.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rb_Symbol.Name = "Rb_Symbol"
        Me.Rb_Symbol.Size = New System.Drawing.Size(275, 21)
        Me.Rb_Symbol.TabIndex = 7
        Me.Rb_Symbol.TabStop = True
        Me.Rb_Symbol.Text = "Identify Debit and Credit using Symbols"
        Me.Rb_Symbol.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_RemoveNegSign)
        Me.GroupBox1.Controls.Add(Me.RB_Credit)
        Me.GroupBox1.Controls.Add(Me.Rb_Debit)
        Me.GroupBox1.Location = New System.Drawing.Point(35, 57)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(544, 55)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Debit and Credit Options for Symbol"
        '
        'Chk_RemoveNegSign
        '
        Me.Chk_RemoveNegSign.AutoSize = True
        Me.Chk_RemoveNegSign.Location = New System.Drawing.Point(384, 25)
        Me.Chk_RemoveNegSign.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_RemoveNegSign.Name = "Chk_RemoveNegSign"
        Me.Chk_RemoveNegSign.Size = New System.Drawing.Size(131, 21)
        Me.Chk_RemoveNegSign.TabIndex = 2
        Me.Chk_RemoveNegSign.Text = "Remove (-) sign"
        Me.Chk_RemoveNegSign.UseVisualStyleBackColor = True
        '
        'RB_Credit
        '
        Me.RB_Credit.AutoSize = True
        Me.RB_Credit.Checked = True
        Me.RB_Credit.Location = New System.Drawing.Point(217, 25)
        Me.RB_Credit.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RB_Credit.Name = "RB_Credit"
        Me.RB_Credit.Size = New System.Drawing.Size(146, 21)
        Me.RB_Credit.TabIndex = 1
        Me.RB_Credit.TabStop = True
        Me.RB_Credit.Text = "Minus (-) As Credit"
        Me.RB_Credit.UseVisualStyleBackColor = True
        '
        'Rb_Debit
        '
        Me.Rb_Debit.AutoSize = True
        Me.Rb_Debit.Location = New System.Drawing.Point(47, 25)
        Me.Rb_Debit.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rb_Debit.Name = "Rb_Debit"
        Me.Rb_Debit.Size = New System.Drawing.Size(142, 21)
        Me.Rb_Debit.TabIndex = 0
        Me.Rb_Debit.Text = "Minus (-) As Debit"
        Me.Rb_Debit.UseVisualStyleBackColor = True
        '
        'lb_AmountColumn
        '
        Me.lb_AmountColumn.AutoSize = True
        Me.lb_AmountColumn.Location = New System.Drawing.Point(40, 21)
        Me.lb_AmountColumn.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lb_AmountColumn.Name = "lb_AmountColumn"
        Me.lb_AmountColumn.Size = New System.Drawing.Size(154, 17)
        Me.lb_AmountColumn.TabIndex = 1
        Me.lb_AmountColumn.Text = "Select Amount Column:"
        '
        'rad_OptionSplit
        '
        Me.rad_OptionSplit.AutoSize = True
        Me.rad_OptionSplit.Checked = True
        Me.rad_OptionSplit.Location = New System.Drawing.Point(16, 15)
        Me.rad_OptionSplit.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.rad_OptionSplit.Name = "rad_OptionSplit"
        Me.rad_OptionSplit.Size = New System.Drawing.Size(309, 21)
        Me.rad_OptionSplit.TabIndex = 0
        Me.rad_OptionSplit.TabStop = True
        Me.rad_OptionSplit.Text = "Split a Single Column into Debits and Credits"
        Me.rad_OptionSplit.UseVisualStyleBackColor = True
        '
        'tlp_DebitCredit2
        '
        Me.tlp_DebitCredit2.ColumnCount = 4
        Me.tlp_DebitCredit2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 28.23129!))
        Me.tlp_DebitCredit2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 71.76871!))
        Me.tlp_DebitCredit2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 109.0!))
        Me.tlp_DebitCredit2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 155.0!))
        Me.tlp_DebitCredit2.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.tlp_DebitCredit2.Controls.Add(Me.btn_Help, 0, 0)
        Me.tlp_DebitCredit2.Controls.Add(Me.btn_Cancel, 3, 0)
        Me.tlp_DebitCredit2.Controls.Add(Me.btn_OK, 2, 0)
        Me.tlp_DebitCredit2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_DebitCredit2.Location = New System.Drawing.Point(4, 659)
        Me.tlp_DebitCredit2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tlp_DebitCredit2.Name = "tlp_DebitCredit2"
        Me.tlp_DebitCredit2.RowCount = 1
        Me.tlp_DebitCredit2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_DebitCredit2.Size = New System.Drawing.Size(676, 40)
        Me.tlp_DebitCredit2.TabIndex = 2
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(120, 4)
        Me.Btn_QuickTip.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(100, 32)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'btn_Help
        '
        Me.btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Help.Location = New System.Drawing.Point(4, 4)
        Me.btn_Help.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(108, 32)
        Me.btn_Help.TabIndex = 0
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Cancel.Location = New System.Drawing.Point(524, 4)
        Me.btn_Cancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(148, 32)
        Me.btn_Cancel.TabIndex = 2
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'btn_OK
        '
        Me.btn_OK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_OK.Location = New System.Drawing.Point(415, 4)
        Me.btn_OK.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(101, 32)
        Me.btn_OK.TabIndex = 1
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'grp_DebitCredit2
        '
        Me.grp_DebitCredit2.Controls.Add(Me.Chk_Rep_DrCr1)
        Me.grp_DebitCredit2.Controls.Add(Me.Grp_Combine_Column)
        Me.grp_DebitCredit2.Controls.Add(Me.rad_OptionCombine)
        Me.grp_DebitCredit2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grp_DebitCredit2.Location = New System.Drawing.Point(4, 348)
        Me.grp_DebitCredit2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.grp_DebitCredit2.Name = "grp_DebitCredit2"
        Me.grp_DebitCredit2.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.grp_DebitCredit2.Size = New System.Drawing.Size(676, 157)
        Me.grp_DebitCredit2.TabIndex = 1
        Me.grp_DebitCredit2.TabStop = False
        '
        'Chk_Rep_DrCr1
        '
        Me.Chk_Rep_DrCr1.AutoSize = True
        Me.Chk_Rep_DrCr1.Location = New System.Drawing.Point(515, 17)
        Me.Chk_Rep_DrCr1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_Rep_DrCr1.Name = "Chk_Rep_DrCr1"
        Me.Chk_Rep_DrCr1.Size = New System.Drawing.Size(132, 21)
        Me.Chk_Rep_DrCr1.TabIndex = 9
        Me.Chk_Rep_DrCr1.Text = "Replace Dr && Cr"
        Me.Chk_Rep_DrCr1.UseVisualStyleBackColor = True
        '
        'Grp_Combine_Column
        '
        Me.Grp_Combine_Column.Controls.Add(Me.cmb_DebitColumn)
        Me.Grp_Combine_Column.Controls.Add(Me.GroupBox4)
        Me.Grp_Combine_Column.Controls.Add(Me.Label1)
        Me.Grp_Combine_Column.Controls.Add(Me.cmb_CreditColumn)
        Me.Grp_Combine_Column.Controls.Add(Me.lb_CreditColumn)
        Me.Grp_Combine_Column.Location = New System.Drawing.Point(39, 41)
        Me.Grp_Combine_Column.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_Combine_Column.Name = "Grp_Combine_Column"
        Me.Grp_Combine_Column.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_Combine_Column.Size = New System.Drawing.Size(633, 111)
        Me.Grp_Combine_Column.TabIndex = 8
        Me.Grp_Combine_Column.TabStop = False
        '
        'cmb_DebitColumn
        '
        Me.cmb_DebitColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_DebitColumn.FormattingEnabled = True
        Me.cmb_DebitColumn.Location = New System.Drawing.Point(148, 20)
        Me.cmb_DebitColumn.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmb_DebitColumn.Name = "cmb_DebitColumn"
        Me.cmb_DebitColumn.Size = New System.Drawing.Size(195, 24)
        Me.cmb_DebitColumn.TabIndex = 4
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Rb_minuscredit)
        Me.GroupBox4.Controls.Add(Me.Rb_minusdebit)
        Me.GroupBox4.Location = New System.Drawing.Point(372, 14)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox4.Size = New System.Drawing.Size(245, 86)
        Me.GroupBox4.TabIndex = 7
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Debit / Credit Options for Symbol"
        '
        'Rb_minuscredit
        '
        Me.Rb_minuscredit.AutoSize = True
        Me.Rb_minuscredit.Checked = True
        Me.Rb_minuscredit.Location = New System.Drawing.Point(64, 54)
        Me.Rb_minuscredit.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rb_minuscredit.Name = "Rb_minuscredit"
        Me.Rb_minuscredit.Size = New System.Drawing.Size(146, 21)
        Me.Rb_minuscredit.TabIndex = 8
        Me.Rb_minuscredit.TabStop = True
        Me.Rb_minuscredit.Text = "Minus (-) As Credit"
        Me.Rb_minuscredit.UseVisualStyleBackColor = True
        '
        'Rb_minusdebit
        '
        Me.Rb_minusdebit.AutoSize = True
        Me.Rb_minusdebit.Location = New System.Drawing.Point(64, 22)
        Me.Rb_minusdebit.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rb_minusdebit.Name = "Rb_minusdebit"
        Me.Rb_minusdebit.Size = New System.Drawing.Size(142, 21)
        Me.Rb_minusdebit.TabIndex = 7
        Me.Rb_minusdebit.Text = "Minus (-) As Debit"
        Me.Rb_minusdebit.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(33, 23)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 17)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Debit Column"
        '
        'cmb_CreditColumn
        '
        Me.cmb_CreditColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_CreditColumn.FormattingEnabled = True
        Me.cmb_CreditColumn.Location = New System.Drawing.Point(148, 59)
        Me.cmb_CreditColumn.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmb_CreditColumn.Name = "cmb_CreditColumn"
        Me.cmb_CreditColumn.Size = New System.Drawing.Size(195, 24)
        Me.cmb_CreditColumn.TabIndex = 6
        '
        'lb_CreditColumn
        '
        Me.lb_CreditColumn.AutoSize = True
        Me.lb_CreditColumn.Location = New System.Drawing.Point(31, 63)
        Me.lb_CreditColumn.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lb_CreditColumn.Name = "lb_CreditColumn"
        Me.lb_CreditColumn.Size = New System.Drawing.Size(96, 17)
        Me.lb_CreditColumn.TabIndex = 5
        Me.lb_CreditColumn.Text = "Credit Column"
        '
        'rad_OptionCombine
        '
        Me.rad_OptionCombine.AutoSize = True
        Me.rad_OptionCombine.Location = New System.Drawing.Point(16, 17)
        Me.rad_OptionCombine.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.rad_OptionCombine.Name = "rad_OptionCombine"
        Me.rad_OptionCombine.Size = New System.Drawing.Size(337, 21)
        Me.rad_OptionCombine.TabIndex = 1
        Me.rad_OptionCombine.Text = "Combine Debits and Credits into a Single Column"
        Me.rad_OptionCombine.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Chk_RemoveEmptyRowsColumns)
        Me.GroupBox5.Controls.Add(Me.Chk_Rep_DrCr2)
        Me.GroupBox5.Controls.Add(Me.Chk_CombineMultipleDrCr)
        Me.GroupBox5.Controls.Add(Me.Grp_Combine_MultipleCol)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox5.Location = New System.Drawing.Point(4, 513)
        Me.GroupBox5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox5.Size = New System.Drawing.Size(676, 138)
        Me.GroupBox5.TabIndex = 3
        Me.GroupBox5.TabStop = False
        '
        'Chk_Rep_DrCr2
        '
        Me.Chk_Rep_DrCr2.AutoSize = True
        Me.Chk_Rep_DrCr2.Location = New System.Drawing.Point(515, 19)
        Me.Chk_Rep_DrCr2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_Rep_DrCr2.Name = "Chk_Rep_DrCr2"
        Me.Chk_Rep_DrCr2.Size = New System.Drawing.Size(132, 21)
        Me.Chk_Rep_DrCr2.TabIndex = 38
        Me.Chk_Rep_DrCr2.Text = "Replace Dr && Cr"
        Me.Chk_Rep_DrCr2.UseVisualStyleBackColor = True
        '
        'Chk_CombineMultipleDrCr
        '
        Me.Chk_CombineMultipleDrCr.AutoSize = True
        Me.Chk_CombineMultipleDrCr.Location = New System.Drawing.Point(16, 19)
        Me.Chk_CombineMultipleDrCr.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Chk_CombineMultipleDrCr.Name = "Chk_CombineMultipleDrCr"
        Me.Chk_CombineMultipleDrCr.Size = New System.Drawing.Size(377, 21)
        Me.Chk_CombineMultipleDrCr.TabIndex = 36
        Me.Chk_CombineMultipleDrCr.Text = "Combine Multiple Debits and Credits into Single Column"
        Me.Chk_CombineMultipleDrCr.UseVisualStyleBackColor = True
        '
        'Grp_Combine_MultipleCol
        '
        Me.Grp_Combine_MultipleCol.Controls.Add(Me.Rb_minuscredit1)
        Me.Grp_Combine_MultipleCol.Controls.Add(Me.txt_selectRange)
        Me.Grp_Combine_MultipleCol.Controls.Add(Me.Rb_minusdebit1)
        Me.Grp_Combine_MultipleCol.Location = New System.Drawing.Point(39, 54)
        Me.Grp_Combine_MultipleCol.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_Combine_MultipleCol.Name = "Grp_Combine_MultipleCol"
        Me.Grp_Combine_MultipleCol.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Grp_Combine_MultipleCol.Size = New System.Drawing.Size(617, 55)
        Me.Grp_Combine_MultipleCol.TabIndex = 35
        Me.Grp_Combine_MultipleCol.TabStop = False
        Me.Grp_Combine_MultipleCol.Text = "Dr / Cr Options for Symbol :"
        '
        'Rb_minuscredit1
        '
        Me.Rb_minuscredit1.AutoSize = True
        Me.Rb_minuscredit1.Checked = True
        Me.Rb_minuscredit1.Location = New System.Drawing.Point(273, 23)
        Me.Rb_minuscredit1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rb_minuscredit1.Name = "Rb_minuscredit1"
        Me.Rb_minuscredit1.Size = New System.Drawing.Size(146, 21)
        Me.Rb_minuscredit1.TabIndex = 8
        Me.Rb_minuscredit1.TabStop = True
        Me.Rb_minuscredit1.Text = "Minus (-) As Credit"
        Me.Rb_minuscredit1.UseVisualStyleBackColor = True
        '
        'txt_selectRange
        '
        Me.txt_selectRange.Location = New System.Drawing.Point(480, 20)
        Me.txt_selectRange.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txt_selectRange.Name = "txt_selectRange"
        Me.txt_selectRange.Size = New System.Drawing.Size(101, 22)
        Me.txt_selectRange.TabIndex = 37
        Me.txt_selectRange.Visible = False
        '
        'Rb_minusdebit1
        '
        Me.Rb_minusdebit1.AutoSize = True
        Me.Rb_minusdebit1.Location = New System.Drawing.Point(101, 23)
        Me.Rb_minusdebit1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Rb_minusdebit1.Name = "Rb_minusdebit1"
        Me.Rb_minusdebit1.Size = New System.Drawing.Size(142, 21)
        Me.Rb_minusdebit1.TabIndex = 7
        Me.Rb_minusdebit1.Text = "Minus (-) As Debit"
        Me.Rb_minusdebit1.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Chk_RemoveEmptyRowsColumns
        '
        Me.Chk_RemoveEmptyRowsColumns.AutoSize = True
        Me.Chk_RemoveEmptyRowsColumns.Location = New System.Drawing.Point(16, 112)
        Me.Chk_RemoveEmptyRowsColumns.Name = "Chk_RemoveEmptyRowsColumns"
        Me.Chk_RemoveEmptyRowsColumns.Size = New System.Drawing.Size(234, 21)
        Me.Chk_RemoveEmptyRowsColumns.TabIndex = 39
        Me.Chk_RemoveEmptyRowsColumns.Text = "Remove Empty Rows && Columns"
        Me.Chk_RemoveEmptyRowsColumns.UseVisualStyleBackColor = True
        '
        'Frm_DebitCreditColumns
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 703)
        Me.Controls.Add(Me.tlp_DebitCredit1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_DebitCreditColumns"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Debit and Credit Columns"
        Me.tlp_DebitCredit1.ResumeLayout(False)
        Me.lb_DebitColumn.ResumeLayout(False)
        Me.lb_DebitColumn.PerformLayout()
        Me.Grp_Split_Column.ResumeLayout(False)
        Me.Grp_Split_Column.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tlp_DebitCredit2.ResumeLayout(False)
        Me.grp_DebitCredit2.ResumeLayout(False)
        Me.grp_DebitCredit2.PerformLayout()
        Me.Grp_Combine_Column.ResumeLayout(False)
        Me.Grp_Combine_Column.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.Grp_Combine_MultipleCol.ResumeLayout(False)
        Me.Grp_Combine_MultipleCol.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
