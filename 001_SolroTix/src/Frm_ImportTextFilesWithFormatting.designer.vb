Partial Class Frm_ImportTextFilesWithFormatting
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ImportTextFilesWithFormatting))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_DeleteUnwantedRows = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grp_PrintReports = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lbl_MergeColumn = New System.Windows.Forms.Label()
        Me.cb_Mergecolumn = New System.Windows.Forms.ComboBox()
        Me.chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cb_FormatType = New System.Windows.Forms.ComboBox()
        Me.cb_BaseColumn = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkl_ColumnNames = New System.Windows.Forms.CheckedListBox()
        Me.chk_RemoveUnwantedRows = New System.Windows.Forms.CheckBox()
        Me.chk_MergeCells = New System.Windows.Forms.CheckBox()
        Me.btn_FillData = New System.Windows.Forms.Button()
        Me.grp_BankStatement = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.chk_BSRemoveRows = New System.Windows.Forms.CheckBox()
        Me.chk_BSMergeCells = New System.Windows.Forms.CheckBox()
        Me.btn_BankStatementFillData = New System.Windows.Forms.Button()
        Me.cb_transactionType = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cb_InsNo = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cb_SelectDate = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cb_CreAmt = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cb_Description = New System.Windows.Forms.ComboBox()
        Me.cb_DebAmt = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Grp_BankStatements = New System.Windows.Forms.GroupBox()
        Me.dgv_BankStatementTemplateStructure = New System.Windows.Forms.DataGridView()
        Me.TrDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Desc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Led_Name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VchrType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VchrNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DebitAmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CreditAmt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TransType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ValueDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Chno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BillrefNum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grp_FillPrintStatement = New System.Windows.Forms.GroupBox()
        Me.dgv_FormatedData = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.btn_Ok = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.rb_PrintReports = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.rb_BankStatement = New System.Windows.Forms.RadioButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lbl_to = New System.Windows.Forms.Label()
        Me.txt_EndRow = New System.Windows.Forms.TextBox()
        Me.txt_CellAddress = New System.Windows.Forms.TextBox()
        Me.lbl_StartCellAddress = New System.Windows.Forms.Label()
        Me.txt_BrowsePath = New System.Windows.Forms.TextBox()
        Me.btn_BrowsePath = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grp_PrintReports.SuspendLayout()
        Me.grp_BankStatement.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Grp_BankStatements.SuspendLayout()
        CType(Me.dgv_BankStatementTemplateStructure, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp_FillPrintStatement.SuspendLayout()
        CType(Me.dgv_FormatedData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btn_DeleteUnwantedRows, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox3, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(710, 479)
        Me.TableLayoutPanel1.TabIndex = 57
        '
        'btn_DeleteUnwantedRows
        '
        Me.btn_DeleteUnwantedRows.Dock = System.Windows.Forms.DockStyle.Left
        Me.btn_DeleteUnwantedRows.Location = New System.Drawing.Point(3, 412)
        Me.btn_DeleteUnwantedRows.Name = "btn_DeleteUnwantedRows"
        Me.btn_DeleteUnwantedRows.Size = New System.Drawing.Size(88, 24)
        Me.btn_DeleteUnwantedRows.TabIndex = 49
        Me.btn_DeleteUnwantedRows.Text = "Delete rows"
        Me.btn_DeleteUnwantedRows.UseVisualStyleBackColor = True
        Me.btn_DeleteUnwantedRows.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Input)
        Me.TabControl1.Controls.Add(Me.TabPage2)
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
        Me.TabControl1.Location = New System.Drawing.Point(3, 83)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(704, 323)
        Me.TabControl1.TabIndex = 47
        '
        'Input
        '
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GroupBox1)
        Me.Input.Controls.Add(Me.TableLayoutPanel4)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(696, 292)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Select"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grp_PrintReports)
        Me.GroupBox1.Controls.Add(Me.grp_BankStatement)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(690, 286)
        Me.GroupBox1.TabIndex = 70
        Me.GroupBox1.TabStop = False
        '
        'grp_PrintReports
        '
        Me.grp_PrintReports.Controls.Add(Me.Label13)
        Me.grp_PrintReports.Controls.Add(Me.lbl_MergeColumn)
        Me.grp_PrintReports.Controls.Add(Me.cb_Mergecolumn)
        Me.grp_PrintReports.Controls.Add(Me.chk_SelectAll)
        Me.grp_PrintReports.Controls.Add(Me.Label9)
        Me.grp_PrintReports.Controls.Add(Me.cb_FormatType)
        Me.grp_PrintReports.Controls.Add(Me.cb_BaseColumn)
        Me.grp_PrintReports.Controls.Add(Me.Label8)
        Me.grp_PrintReports.Controls.Add(Me.Label1)
        Me.grp_PrintReports.Controls.Add(Me.chkl_ColumnNames)
        Me.grp_PrintReports.Controls.Add(Me.chk_RemoveUnwantedRows)
        Me.grp_PrintReports.Controls.Add(Me.chk_MergeCells)
        Me.grp_PrintReports.Controls.Add(Me.btn_FillData)
        Me.grp_PrintReports.Location = New System.Drawing.Point(6, 11)
        Me.grp_PrintReports.Name = "grp_PrintReports"
        Me.grp_PrintReports.Size = New System.Drawing.Size(311, 265)
        Me.grp_PrintReports.TabIndex = 55
        Me.grp_PrintReports.TabStop = False
        Me.grp_PrintReports.Text = "Select Fields :"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(11, 29)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 13)
        Me.Label13.TabIndex = 78
        Me.Label13.Text = "STEP 4:"
        '
        'lbl_MergeColumn
        '
        Me.lbl_MergeColumn.AutoSize = True
        Me.lbl_MergeColumn.Location = New System.Drawing.Point(309, 148)
        Me.lbl_MergeColumn.Name = "lbl_MergeColumn"
        Me.lbl_MergeColumn.Size = New System.Drawing.Size(126, 13)
        Me.lbl_MergeColumn.TabIndex = 69
        Me.lbl_MergeColumn.Text = "Select Column to Merge :"
        Me.lbl_MergeColumn.Visible = False
        '
        'cb_Mergecolumn
        '
        Me.cb_Mergecolumn.FormattingEnabled = True
        Me.cb_Mergecolumn.Location = New System.Drawing.Point(441, 145)
        Me.cb_Mergecolumn.Name = "cb_Mergecolumn"
        Me.cb_Mergecolumn.Size = New System.Drawing.Size(197, 21)
        Me.cb_Mergecolumn.TabIndex = 68
        Me.cb_Mergecolumn.Visible = False
        '
        'chk_SelectAll
        '
        Me.chk_SelectAll.AutoSize = True
        Me.chk_SelectAll.Location = New System.Drawing.Point(134, 242)
        Me.chk_SelectAll.Name = "chk_SelectAll"
        Me.chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.chk_SelectAll.TabIndex = 67
        Me.chk_SelectAll.Text = "Select All"
        Me.chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(315, 69)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, 13)
        Me.Label9.TabIndex = 66
        Me.Label9.Text = "Select Format :"
        '
        'cb_FormatType
        '
        Me.cb_FormatType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_FormatType.FormattingEnabled = True
        Me.cb_FormatType.Items.AddRange(New Object() {"Number", "Text", "Date"})
        Me.cb_FormatType.Location = New System.Drawing.Point(451, 66)
        Me.cb_FormatType.Name = "cb_FormatType"
        Me.cb_FormatType.Size = New System.Drawing.Size(187, 21)
        Me.cb_FormatType.TabIndex = 65
        '
        'cb_BaseColumn
        '
        Me.cb_BaseColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_BaseColumn.FormattingEnabled = True
        Me.cb_BaseColumn.Location = New System.Drawing.Point(451, 29)
        Me.cb_BaseColumn.Name = "cb_BaseColumn"
        Me.cb_BaseColumn.Size = New System.Drawing.Size(189, 21)
        Me.cb_BaseColumn.TabIndex = 64
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(315, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(108, 13)
        Me.Label8.TabIndex = 63
        Me.Label8.Text = "Select Base Column :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 13)
        Me.Label1.TabIndex = 62
        Me.Label1.Text = "Select Column Names :"
        '
        'chkl_ColumnNames
        '
        Me.chkl_ColumnNames.FormattingEnabled = True
        Me.chkl_ColumnNames.Location = New System.Drawing.Point(134, 29)
        Me.chkl_ColumnNames.Name = "chkl_ColumnNames"
        Me.chkl_ColumnNames.Size = New System.Drawing.Size(167, 199)
        Me.chkl_ColumnNames.TabIndex = 61
        '
        'chk_RemoveUnwantedRows
        '
        Me.chk_RemoveUnwantedRows.AutoSize = True
        Me.chk_RemoveUnwantedRows.Checked = True
        Me.chk_RemoveUnwantedRows.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_RemoveUnwantedRows.Location = New System.Drawing.Point(451, 104)
        Me.chk_RemoveUnwantedRows.Name = "chk_RemoveUnwantedRows"
        Me.chk_RemoveUnwantedRows.Size = New System.Drawing.Size(164, 17)
        Me.chk_RemoveUnwantedRows.TabIndex = 60
        Me.chk_RemoveUnwantedRows.Text = "Remove Empty/Invalid Rows"
        Me.chk_RemoveUnwantedRows.UseVisualStyleBackColor = True
        '
        'chk_MergeCells
        '
        Me.chk_MergeCells.AutoSize = True
        Me.chk_MergeCells.Location = New System.Drawing.Point(360, 104)
        Me.chk_MergeCells.Name = "chk_MergeCells"
        Me.chk_MergeCells.Size = New System.Drawing.Size(81, 17)
        Me.chk_MergeCells.TabIndex = 59
        Me.chk_MergeCells.Text = "Merge Cells"
        Me.chk_MergeCells.UseVisualStyleBackColor = True
        '
        'btn_FillData
        '
        Me.btn_FillData.Location = New System.Drawing.Point(567, 238)
        Me.btn_FillData.Name = "btn_FillData"
        Me.btn_FillData.Size = New System.Drawing.Size(75, 23)
        Me.btn_FillData.TabIndex = 58
        Me.btn_FillData.Text = "Fill Data"
        Me.btn_FillData.UseVisualStyleBackColor = True
        '
        'grp_BankStatement
        '
        Me.grp_BankStatement.Controls.Add(Me.Label15)
        Me.grp_BankStatement.Controls.Add(Me.chk_BSRemoveRows)
        Me.grp_BankStatement.Controls.Add(Me.chk_BSMergeCells)
        Me.grp_BankStatement.Controls.Add(Me.btn_BankStatementFillData)
        Me.grp_BankStatement.Controls.Add(Me.cb_transactionType)
        Me.grp_BankStatement.Controls.Add(Me.Label7)
        Me.grp_BankStatement.Controls.Add(Me.cb_InsNo)
        Me.grp_BankStatement.Controls.Add(Me.Label6)
        Me.grp_BankStatement.Controls.Add(Me.cb_SelectDate)
        Me.grp_BankStatement.Controls.Add(Me.Label2)
        Me.grp_BankStatement.Controls.Add(Me.cb_CreAmt)
        Me.grp_BankStatement.Controls.Add(Me.Label3)
        Me.grp_BankStatement.Controls.Add(Me.Label5)
        Me.grp_BankStatement.Controls.Add(Me.cb_Description)
        Me.grp_BankStatement.Controls.Add(Me.cb_DebAmt)
        Me.grp_BankStatement.Controls.Add(Me.Label4)
        Me.grp_BankStatement.Location = New System.Drawing.Point(339, 11)
        Me.grp_BankStatement.Name = "grp_BankStatement"
        Me.grp_BankStatement.Size = New System.Drawing.Size(348, 265)
        Me.grp_BankStatement.TabIndex = 70
        Me.grp_BankStatement.TabStop = False
        Me.grp_BankStatement.Text = "Select Fields :"
        Me.grp_BankStatement.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Blue
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(5, 22)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(47, 13)
        Me.Label15.TabIndex = 79
        Me.Label15.Text = "STEP 4:"
        '
        'chk_BSRemoveRows
        '
        Me.chk_BSRemoveRows.AutoSize = True
        Me.chk_BSRemoveRows.Location = New System.Drawing.Point(379, 238)
        Me.chk_BSRemoveRows.Name = "chk_BSRemoveRows"
        Me.chk_BSRemoveRows.Size = New System.Drawing.Size(164, 17)
        Me.chk_BSRemoveRows.TabIndex = 60
        Me.chk_BSRemoveRows.Text = "Remove Empty/Invalid Rows"
        Me.chk_BSRemoveRows.UseVisualStyleBackColor = True
        '
        'chk_BSMergeCells
        '
        Me.chk_BSMergeCells.AutoSize = True
        Me.chk_BSMergeCells.Location = New System.Drawing.Point(261, 193)
        Me.chk_BSMergeCells.Name = "chk_BSMergeCells"
        Me.chk_BSMergeCells.Size = New System.Drawing.Size(81, 17)
        Me.chk_BSMergeCells.TabIndex = 59
        Me.chk_BSMergeCells.Text = "Merge Cells"
        Me.chk_BSMergeCells.UseVisualStyleBackColor = True
        '
        'btn_BankStatementFillData
        '
        Me.btn_BankStatementFillData.Location = New System.Drawing.Point(563, 234)
        Me.btn_BankStatementFillData.Name = "btn_BankStatementFillData"
        Me.btn_BankStatementFillData.Size = New System.Drawing.Size(75, 23)
        Me.btn_BankStatementFillData.TabIndex = 58
        Me.btn_BankStatementFillData.Text = "Fill Data"
        Me.btn_BankStatementFillData.UseVisualStyleBackColor = True
        '
        'cb_transactionType
        '
        Me.cb_transactionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_transactionType.FormattingEnabled = True
        Me.cb_transactionType.Location = New System.Drawing.Point(186, 166)
        Me.cb_transactionType.Name = "cb_transactionType"
        Me.cb_transactionType.Size = New System.Drawing.Size(156, 21)
        Me.cb_transactionType.TabIndex = 57
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(63, 169)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(99, 13)
        Me.Label7.TabIndex = 56
        Me.Label7.Text = "Transaction Type : "
        '
        'cb_InsNo
        '
        Me.cb_InsNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_InsNo.FormattingEnabled = True
        Me.cb_InsNo.Location = New System.Drawing.Point(186, 78)
        Me.cb_InsNo.Name = "cb_InsNo"
        Me.cb_InsNo.Size = New System.Drawing.Size(156, 21)
        Me.cb_InsNo.TabIndex = 55
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(63, 81)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 13)
        Me.Label6.TabIndex = 54
        Me.Label6.Text = "Instrument No : "
        '
        'cb_SelectDate
        '
        Me.cb_SelectDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_SelectDate.FormattingEnabled = True
        Me.cb_SelectDate.Location = New System.Drawing.Point(186, 19)
        Me.cb_SelectDate.Name = "cb_SelectDate"
        Me.cb_SelectDate.Size = New System.Drawing.Size(156, 21)
        Me.cb_SelectDate.TabIndex = 47
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(63, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "Date : "
        '
        'cb_CreAmt
        '
        Me.cb_CreAmt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_CreAmt.FormattingEnabled = True
        Me.cb_CreAmt.Location = New System.Drawing.Point(186, 138)
        Me.cb_CreAmt.Name = "cb_CreAmt"
        Me.cb_CreAmt.Size = New System.Drawing.Size(156, 21)
        Me.cb_CreAmt.TabIndex = 53
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(63, 111)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 13)
        Me.Label3.TabIndex = 48
        Me.Label3.Text = "Description : "
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(63, 140)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 13)
        Me.Label5.TabIndex = 52
        Me.Label5.Text = "Credit Amount : "
        '
        'cb_Description
        '
        Me.cb_Description.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Description.FormattingEnabled = True
        Me.cb_Description.Location = New System.Drawing.Point(186, 108)
        Me.cb_Description.Name = "cb_Description"
        Me.cb_Description.Size = New System.Drawing.Size(156, 21)
        Me.cb_Description.TabIndex = 49
        '
        'cb_DebAmt
        '
        Me.cb_DebAmt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_DebAmt.FormattingEnabled = True
        Me.cb_DebAmt.Location = New System.Drawing.Point(186, 49)
        Me.cb_DebAmt.Name = "cb_DebAmt"
        Me.cb_DebAmt.Size = New System.Drawing.Size(156, 21)
        Me.cb_DebAmt.TabIndex = 51
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(63, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 13)
        Me.Label4.TabIndex = 50
        Me.Label4.Text = "Debit Amount : "
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 286.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(690, 286)
        Me.TableLayoutPanel4.TabIndex = 56
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 27)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(696, 292)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "Fill Data"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Grp_BankStatements)
        Me.GroupBox2.Controls.Add(Me.grp_FillPrintStatement)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(690, 286)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        '
        'Grp_BankStatements
        '
        Me.Grp_BankStatements.Controls.Add(Me.dgv_BankStatementTemplateStructure)
        Me.Grp_BankStatements.Location = New System.Drawing.Point(411, 23)
        Me.Grp_BankStatements.Name = "Grp_BankStatements"
        Me.Grp_BankStatements.Size = New System.Drawing.Size(203, 192)
        Me.Grp_BankStatements.TabIndex = 2
        Me.Grp_BankStatements.TabStop = False
        '
        'dgv_BankStatementTemplateStructure
        '
        Me.dgv_BankStatementTemplateStructure.AllowUserToAddRows = False
        Me.dgv_BankStatementTemplateStructure.AllowUserToDeleteRows = False
        Me.dgv_BankStatementTemplateStructure.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        Me.dgv_BankStatementTemplateStructure.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_BankStatementTemplateStructure.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TrDate, Me.Desc, Me.Led_Name, Me.VchrType, Me.VchrNo, Me.DebitAmt, Me.CreditAmt, Me.TransType, Me.ValueDate, Me.Chno, Me.BillrefNum})
        Me.dgv_BankStatementTemplateStructure.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgv_BankStatementTemplateStructure.Location = New System.Drawing.Point(3, 16)
        Me.dgv_BankStatementTemplateStructure.Name = "dgv_BankStatementTemplateStructure"
        Me.dgv_BankStatementTemplateStructure.Size = New System.Drawing.Size(197, 173)
        Me.dgv_BankStatementTemplateStructure.TabIndex = 47
        '
        'TrDate
        '
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        Me.TrDate.DefaultCellStyle = DataGridViewCellStyle1
        Me.TrDate.HeaderText = "Date"
        Me.TrDate.MinimumWidth = 75
        Me.TrDate.Name = "TrDate"
        Me.TrDate.Width = 75
        '
        'Desc
        '
        Me.Desc.HeaderText = "Description"
        Me.Desc.MinimumWidth = 200
        Me.Desc.Name = "Desc"
        Me.Desc.Width = 200
        '
        'Led_Name
        '
        Me.Led_Name.HeaderText = "Ledger Name"
        Me.Led_Name.Name = "Led_Name"
        '
        'VchrType
        '
        Me.VchrType.HeaderText = "Vch Type"
        Me.VchrType.MinimumWidth = 80
        Me.VchrType.Name = "VchrType"
        Me.VchrType.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.VchrType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.VchrType.Width = 80
        '
        'VchrNo
        '
        Me.VchrNo.HeaderText = "Vch No."
        Me.VchrNo.MinimumWidth = 50
        Me.VchrNo.Name = "VchrNo"
        Me.VchrNo.Width = 50
        '
        'DebitAmt
        '
        Me.DebitAmt.HeaderText = "Debit"
        Me.DebitAmt.MinimumWidth = 80
        Me.DebitAmt.Name = "DebitAmt"
        Me.DebitAmt.Width = 80
        '
        'CreditAmt
        '
        Me.CreditAmt.HeaderText = "Credit"
        Me.CreditAmt.MinimumWidth = 80
        Me.CreditAmt.Name = "CreditAmt"
        Me.CreditAmt.Width = 80
        '
        'TransType
        '
        Me.TransType.HeaderText = "Transaction Type"
        Me.TransType.Name = "TransType"
        '
        'ValueDate
        '
        Me.ValueDate.HeaderText = "Value Date"
        Me.ValueDate.MinimumWidth = 75
        Me.ValueDate.Name = "ValueDate"
        Me.ValueDate.Width = 75
        '
        'Chno
        '
        Me.Chno.HeaderText = "Ins No."
        Me.Chno.MinimumWidth = 50
        Me.Chno.Name = "Chno"
        Me.Chno.Width = 50
        '
        'BillrefNum
        '
        Me.BillrefNum.HeaderText = "Bill Ref No."
        Me.BillrefNum.MinimumWidth = 50
        Me.BillrefNum.Name = "BillrefNum"
        Me.BillrefNum.Width = 50
        '
        'grp_FillPrintStatement
        '
        Me.grp_FillPrintStatement.Controls.Add(Me.dgv_FormatedData)
        Me.grp_FillPrintStatement.Location = New System.Drawing.Point(3, 7)
        Me.grp_FillPrintStatement.Name = "grp_FillPrintStatement"
        Me.grp_FillPrintStatement.Size = New System.Drawing.Size(365, 208)
        Me.grp_FillPrintStatement.TabIndex = 1
        Me.grp_FillPrintStatement.TabStop = False
        '
        'dgv_FormatedData
        '
        Me.dgv_FormatedData.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.dgv_FormatedData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_FormatedData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgv_FormatedData.Location = New System.Drawing.Point(3, 16)
        Me.dgv_FormatedData.Name = "dgv_FormatedData"
        Me.dgv_FormatedData.Size = New System.Drawing.Size(359, 189)
        Me.dgv_FormatedData.TabIndex = 0
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.ColumnCount = 5
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 77.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btn_Cancel, 4, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btn_Help, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btn_Ok, 3, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 442)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 43.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(704, 34)
        Me.TableLayoutPanel3.TabIndex = 49
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Dock = System.Windows.Forms.DockStyle.Top
        Me.Btn_QuickTip.Location = New System.Drawing.Point(83, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(71, 27)
        Me.Btn_QuickTip.TabIndex = 42
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_Cancel.Location = New System.Drawing.Point(627, 3)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(74, 27)
        Me.btn_Cancel.TabIndex = 38
        Me.btn_Cancel.Text = "Close"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'btn_Help
        '
        Me.btn_Help.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(74, 27)
        Me.btn_Help.TabIndex = 41
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'btn_Ok
        '
        Me.btn_Ok.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_Ok.Location = New System.Drawing.Point(547, 3)
        Me.btn_Ok.Name = "btn_Ok"
        Me.btn_Ok.Size = New System.Drawing.Size(74, 27)
        Me.btn_Ok.TabIndex = 37
        Me.btn_Ok.Text = "Ok"
        Me.btn_Ok.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.rb_PrintReports)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.rb_BankStatement)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.lbl_to)
        Me.GroupBox3.Controls.Add(Me.txt_EndRow)
        Me.GroupBox3.Controls.Add(Me.txt_CellAddress)
        Me.GroupBox3.Controls.Add(Me.lbl_StartCellAddress)
        Me.GroupBox3.Controls.Add(Me.txt_BrowsePath)
        Me.GroupBox3.Controls.Add(Me.btn_BrowsePath)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(704, 74)
        Me.GroupBox3.TabIndex = 42
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Select options :"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(266, 47)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 13)
        Me.Label10.TabIndex = 77
        Me.Label10.Text = "STEP 3:"
        '
        'rb_PrintReports
        '
        Me.rb_PrintReports.AutoSize = True
        Me.rb_PrintReports.Checked = True
        Me.rb_PrintReports.Location = New System.Drawing.Point(24, 40)
        Me.rb_PrintReports.Name = "rb_PrintReports"
        Me.rb_PrintReports.Size = New System.Drawing.Size(86, 17)
        Me.rb_PrintReports.TabIndex = 51
        Me.rb_PrintReports.TabStop = True
        Me.rb_PrintReports.Text = "Print Reports"
        Me.rb_PrintReports.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(579, 17)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 76
        Me.Label11.Text = "STEP 2:"
        '
        'rb_BankStatement
        '
        Me.rb_BankStatement.AutoSize = True
        Me.rb_BankStatement.Location = New System.Drawing.Point(127, 40)
        Me.rb_BankStatement.Name = "rb_BankStatement"
        Me.rb_BankStatement.Size = New System.Drawing.Size(101, 17)
        Me.rb_BankStatement.TabIndex = 50
        Me.rb_BankStatement.Text = "Bank Statement"
        Me.rb_BankStatement.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(21, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 13)
        Me.Label12.TabIndex = 75
        Me.Label12.Text = "STEP 1:"
        '
        'lbl_to
        '
        Me.lbl_to.AutoSize = True
        Me.lbl_to.Location = New System.Drawing.Point(487, 47)
        Me.lbl_to.Name = "lbl_to"
        Me.lbl_to.Size = New System.Drawing.Size(58, 13)
        Me.lbl_to.TabIndex = 49
        Me.lbl_to.Text = "Last Row :"
        Me.lbl_to.Visible = False
        '
        'txt_EndRow
        '
        Me.txt_EndRow.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_EndRow.Location = New System.Drawing.Point(562, 44)
        Me.txt_EndRow.Name = "txt_EndRow"
        Me.txt_EndRow.Size = New System.Drawing.Size(74, 20)
        Me.txt_EndRow.TabIndex = 48
        Me.txt_EndRow.Visible = False
        '
        'txt_CellAddress
        '
        Me.txt_CellAddress.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_CellAddress.Location = New System.Drawing.Point(395, 44)
        Me.txt_CellAddress.Name = "txt_CellAddress"
        Me.txt_CellAddress.Size = New System.Drawing.Size(76, 20)
        Me.txt_CellAddress.TabIndex = 47
        Me.txt_CellAddress.Visible = False
        '
        'lbl_StartCellAddress
        '
        Me.lbl_StartCellAddress.AutoSize = True
        Me.lbl_StartCellAddress.Location = New System.Drawing.Point(321, 47)
        Me.lbl_StartCellAddress.Name = "lbl_StartCellAddress"
        Me.lbl_StartCellAddress.Size = New System.Drawing.Size(68, 13)
        Me.lbl_StartCellAddress.TabIndex = 46
        Me.lbl_StartCellAddress.Text = "Header row :"
        Me.lbl_StartCellAddress.Visible = False
        '
        'txt_BrowsePath
        '
        Me.txt_BrowsePath.Location = New System.Drawing.Point(269, 17)
        Me.txt_BrowsePath.Name = "txt_BrowsePath"
        Me.txt_BrowsePath.ReadOnly = True
        Me.txt_BrowsePath.Size = New System.Drawing.Size(302, 20)
        Me.txt_BrowsePath.TabIndex = 2
        '
        'btn_BrowsePath
        '
        Me.btn_BrowsePath.Location = New System.Drawing.Point(634, 14)
        Me.btn_BrowsePath.Name = "btn_BrowsePath"
        Me.btn_BrowsePath.Size = New System.Drawing.Size(63, 23)
        Me.btn_BrowsePath.TabIndex = 1
        Me.btn_BrowsePath.Text = "Browse"
        Me.btn_BrowsePath.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Frm_ImportTextFilesWithFormatting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(710, 479)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_ImportTextFilesWithFormatting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import Text Files"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.grp_PrintReports.ResumeLayout(False)
        Me.grp_PrintReports.PerformLayout()
        Me.grp_BankStatement.ResumeLayout(False)
        Me.grp_BankStatement.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.Grp_BankStatements.ResumeLayout(False)
        CType(Me.dgv_BankStatementTemplateStructure, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp_FillPrintStatement.ResumeLayout(False)
        CType(Me.dgv_FormatedData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
