Partial Class Frm_HarmoniseWorksheet
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_HarmoniseWorksheet))
        Me.Chk_WorkbookName = New System.Windows.Forms.CheckBox()
        Me.Chk_WorksheetName = New System.Windows.Forms.CheckBox()
        Me.Chk_RemoveTopXRows = New System.Windows.Forms.CheckBox()
        Me.Chk_UnmergeColumnHeading = New System.Windows.Forms.CheckBox()
        Me.Chk_RemoveEmptyColumns = New System.Windows.Forms.CheckBox()
        Me.Chk_VerifyColumnName = New System.Windows.Forms.CheckBox()
        Me.Chk_NameBlankColumn = New System.Windows.Forms.CheckBox()
        Me.Chk_UniqueColumnHeadings = New System.Windows.Forms.CheckBox()
        Me.Chk_RemoveEmptyRows = New System.Windows.Forms.CheckBox()
        Me.Chk_RemoveSubTotal = New System.Windows.Forms.CheckBox()
        Me.Chk_RemoveObject_Images = New System.Windows.Forms.CheckBox()
        Me.Chk_RetainOriginalCopyOfWorkbook = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Txt_RemoveTopXRows = New System.Windows.Forms.TextBox()
        Me.Txt_NameBlankColumn = New System.Windows.Forms.TextBox()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Lvl_RemoveTopXRows = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Cbo_ColumnNo = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Cbo_SubTotalTextName = New System.Windows.Forms.ComboBox()
        Me.Chk_RemoveBlankColumns = New System.Windows.Forms.CheckBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Chk_SelectBasicAll = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Rb_SingleSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_MultipleSheets = New System.Windows.Forms.RadioButton()
        Me.Grp_Multiple = New System.Windows.Forms.GroupBox()
        Me.Clb_listofSheets = New System.Windows.Forms.CheckedListBox()
        Me.Chk_Select_AllSheets = New System.Windows.Forms.CheckBox()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.Chk_UnmergeAllData = New System.Windows.Forms.CheckBox()
        Me.Chk_SubTotal_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chk_RemoveBlankRows = New System.Windows.Forms.CheckBox()
        Me.Chk_HeaderRow = New System.Windows.Forms.CheckBox()
        Me.txt_CellAddress = New System.Windows.Forms.TextBox()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Chk_RemoveLeadingTrailingSpaces = New System.Windows.Forms.CheckBox()
        Me.Chk_RemoveHyperLink = New System.Windows.Forms.CheckBox()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Grp_Multiple.SuspendLayout()
        Me.SuspendLayout()
        '
        'Chk_WorkbookName
        '
        Me.Chk_WorkbookName.AutoSize = True
        Me.Chk_WorkbookName.Location = New System.Drawing.Point(39, 145)
        Me.Chk_WorkbookName.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_WorkbookName.Name = "Chk_WorkbookName"
        Me.Chk_WorkbookName.Size = New System.Drawing.Size(135, 21)
        Me.Chk_WorkbookName.TabIndex = 0
        Me.Chk_WorkbookName.Text = "Workbook Name"
        Me.Chk_WorkbookName.UseVisualStyleBackColor = True
        '
        'Chk_WorksheetName
        '
        Me.Chk_WorksheetName.AutoSize = True
        Me.Chk_WorksheetName.Location = New System.Drawing.Point(39, 181)
        Me.Chk_WorksheetName.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_WorksheetName.Name = "Chk_WorksheetName"
        Me.Chk_WorksheetName.Size = New System.Drawing.Size(139, 21)
        Me.Chk_WorksheetName.TabIndex = 1
        Me.Chk_WorksheetName.Text = "Worksheet Name"
        Me.Chk_WorksheetName.UseVisualStyleBackColor = True
        '
        'Chk_RemoveTopXRows
        '
        Me.Chk_RemoveTopXRows.AutoSize = True
        Me.Chk_RemoveTopXRows.Location = New System.Drawing.Point(39, 217)
        Me.Chk_RemoveTopXRows.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_RemoveTopXRows.Name = "Chk_RemoveTopXRows"
        Me.Chk_RemoveTopXRows.Size = New System.Drawing.Size(168, 21)
        Me.Chk_RemoveTopXRows.TabIndex = 2
        Me.Chk_RemoveTopXRows.Text = "Remove Top 'X' Rows"
        Me.Chk_RemoveTopXRows.UseVisualStyleBackColor = True
        '
        'Chk_UnmergeColumnHeading
        '
        Me.Chk_UnmergeColumnHeading.AutoSize = True
        Me.Chk_UnmergeColumnHeading.Location = New System.Drawing.Point(39, 316)
        Me.Chk_UnmergeColumnHeading.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_UnmergeColumnHeading.Name = "Chk_UnmergeColumnHeading"
        Me.Chk_UnmergeColumnHeading.Size = New System.Drawing.Size(203, 21)
        Me.Chk_UnmergeColumnHeading.TabIndex = 3
        Me.Chk_UnmergeColumnHeading.Text = "Unmerge Column Headings"
        Me.Chk_UnmergeColumnHeading.UseVisualStyleBackColor = True
        '
        'Chk_RemoveEmptyColumns
        '
        Me.Chk_RemoveEmptyColumns.AutoSize = True
        Me.Chk_RemoveEmptyColumns.Location = New System.Drawing.Point(39, 394)
        Me.Chk_RemoveEmptyColumns.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_RemoveEmptyColumns.Name = "Chk_RemoveEmptyColumns"
        Me.Chk_RemoveEmptyColumns.Size = New System.Drawing.Size(205, 38)
        Me.Chk_RemoveEmptyColumns.TabIndex = 4
        Me.Chk_RemoveEmptyColumns.Text = "Remove Empty Columns " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Having Empty Header Cell)"
        Me.Chk_RemoveEmptyColumns.UseVisualStyleBackColor = True
        '
        'Chk_VerifyColumnName
        '
        Me.Chk_VerifyColumnName.AutoSize = True
        Me.Chk_VerifyColumnName.Location = New System.Drawing.Point(39, 594)
        Me.Chk_VerifyColumnName.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_VerifyColumnName.Name = "Chk_VerifyColumnName"
        Me.Chk_VerifyColumnName.Size = New System.Drawing.Size(190, 21)
        Me.Chk_VerifyColumnName.TabIndex = 5
        Me.Chk_VerifyColumnName.Text = "Harmonise Column Name"
        Me.Chk_VerifyColumnName.UseVisualStyleBackColor = True
        '
        'Chk_NameBlankColumn
        '
        Me.Chk_NameBlankColumn.AutoSize = True
        Me.Chk_NameBlankColumn.Location = New System.Drawing.Point(39, 500)
        Me.Chk_NameBlankColumn.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_NameBlankColumn.Name = "Chk_NameBlankColumn"
        Me.Chk_NameBlankColumn.Size = New System.Drawing.Size(157, 21)
        Me.Chk_NameBlankColumn.TabIndex = 6
        Me.Chk_NameBlankColumn.Text = "Name Blank Column"
        Me.Chk_NameBlankColumn.UseVisualStyleBackColor = True
        '
        'Chk_UniqueColumnHeadings
        '
        Me.Chk_UniqueColumnHeadings.AutoSize = True
        Me.Chk_UniqueColumnHeadings.Location = New System.Drawing.Point(404, 304)
        Me.Chk_UniqueColumnHeadings.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_UniqueColumnHeadings.Name = "Chk_UniqueColumnHeadings"
        Me.Chk_UniqueColumnHeadings.Size = New System.Drawing.Size(197, 21)
        Me.Chk_UniqueColumnHeadings.TabIndex = 7
        Me.Chk_UniqueColumnHeadings.Text = "Unique Columns Headings"
        Me.Chk_UniqueColumnHeadings.UseVisualStyleBackColor = True
        '
        'Chk_RemoveEmptyRows
        '
        Me.Chk_RemoveEmptyRows.AutoSize = True
        Me.Chk_RemoveEmptyRows.Location = New System.Drawing.Point(404, 331)
        Me.Chk_RemoveEmptyRows.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_RemoveEmptyRows.Name = "Chk_RemoveEmptyRows"
        Me.Chk_RemoveEmptyRows.Size = New System.Drawing.Size(163, 21)
        Me.Chk_RemoveEmptyRows.TabIndex = 8
        Me.Chk_RemoveEmptyRows.Text = "Remove Empty Rows"
        Me.Chk_RemoveEmptyRows.UseVisualStyleBackColor = True
        '
        'Chk_RemoveSubTotal
        '
        Me.Chk_RemoveSubTotal.AutoSize = True
        Me.Chk_RemoveSubTotal.Location = New System.Drawing.Point(404, 429)
        Me.Chk_RemoveSubTotal.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_RemoveSubTotal.Name = "Chk_RemoveSubTotal"
        Me.Chk_RemoveSubTotal.Size = New System.Drawing.Size(185, 21)
        Me.Chk_RemoveSubTotal.TabIndex = 9
        Me.Chk_RemoveSubTotal.Text = "Remove Sub Total Rows"
        Me.Chk_RemoveSubTotal.UseVisualStyleBackColor = True
        '
        'Chk_RemoveObject_Images
        '
        Me.Chk_RemoveObject_Images.AutoSize = True
        Me.Chk_RemoveObject_Images.Location = New System.Drawing.Point(404, 402)
        Me.Chk_RemoveObject_Images.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_RemoveObject_Images.Name = "Chk_RemoveObject_Images"
        Me.Chk_RemoveObject_Images.Size = New System.Drawing.Size(191, 21)
        Me.Chk_RemoveObject_Images.TabIndex = 10
        Me.Chk_RemoveObject_Images.Text = "Remove Objects / Images"
        Me.Chk_RemoveObject_Images.UseVisualStyleBackColor = True
        '
        'Chk_RetainOriginalCopyOfWorkbook
        '
        Me.Chk_RetainOriginalCopyOfWorkbook.AutoSize = True
        Me.Chk_RetainOriginalCopyOfWorkbook.Location = New System.Drawing.Point(16, 625)
        Me.Chk_RetainOriginalCopyOfWorkbook.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_RetainOriginalCopyOfWorkbook.Name = "Chk_RetainOriginalCopyOfWorkbook"
        Me.Chk_RetainOriginalCopyOfWorkbook.Size = New System.Drawing.Size(244, 21)
        Me.Chk_RetainOriginalCopyOfWorkbook.TabIndex = 11
        Me.Chk_RetainOriginalCopyOfWorkbook.Text = "Retain Original Copy of Workbook"
        Me.Chk_RetainOriginalCopyOfWorkbook.UseVisualStyleBackColor = True
        Me.Chk_RetainOriginalCopyOfWorkbook.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 107)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(316, 17)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Select the below options to purify the worksheet :"
        '
        'Txt_RemoveTopXRows
        '
        Me.Txt_RemoveTopXRows.Location = New System.Drawing.Point(68, 273)
        Me.Txt_RemoveTopXRows.Margin = New System.Windows.Forms.Padding(4)
        Me.Txt_RemoveTopXRows.Name = "Txt_RemoveTopXRows"
        Me.Txt_RemoveTopXRows.Size = New System.Drawing.Size(132, 22)
        Me.Txt_RemoveTopXRows.TabIndex = 13
        '
        'Txt_NameBlankColumn
        '
        Me.Txt_NameBlankColumn.Location = New System.Drawing.Point(68, 553)
        Me.Txt_NameBlankColumn.Margin = New System.Windows.Forms.Padding(4)
        Me.Txt_NameBlankColumn.Name = "Txt_NameBlankColumn"
        Me.Txt_NameBlankColumn.ReadOnly = True
        Me.Txt_NameBlankColumn.Size = New System.Drawing.Size(169, 22)
        Me.Txt_NameBlankColumn.TabIndex = 14
        Me.Txt_NameBlankColumn.Text = "Header"
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(633, 657)
        Me.Btn_OK.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(100, 44)
        Me.Btn_OK.TabIndex = 15
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Location = New System.Drawing.Point(744, 656)
        Me.Btn_Cancel.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(100, 44)
        Me.Btn_Cancel.TabIndex = 16
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(16, 657)
        Me.Btn_Help.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(100, 44)
        Me.Btn_Help.TabIndex = 17
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Lvl_RemoveTopXRows
        '
        Me.Lvl_RemoveTopXRows.AutoSize = True
        Me.Lvl_RemoveTopXRows.Location = New System.Drawing.Point(64, 246)
        Me.Lvl_RemoveTopXRows.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lvl_RemoveTopXRows.Name = "Lvl_RemoveTopXRows"
        Me.Lvl_RemoveTopXRows.Size = New System.Drawing.Size(311, 17)
        Me.Lvl_RemoveTopXRows.TabIndex = 18
        Me.Lvl_RemoveTopXRows.Text = "Enter the Number of Rows to Remove from Top:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(64, 527)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(325, 17)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Enter the Blank Column Header Name Starts With:"
        '
        'Cbo_ColumnNo
        '
        Me.Cbo_ColumnNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_ColumnNo.Enabled = False
        Me.Cbo_ColumnNo.FormattingEnabled = True
        Me.Cbo_ColumnNo.Location = New System.Drawing.Point(339, 572)
        Me.Cbo_ColumnNo.Margin = New System.Windows.Forms.Padding(4)
        Me.Cbo_ColumnNo.Name = "Cbo_ColumnNo"
        Me.Cbo_ColumnNo.Size = New System.Drawing.Size(172, 24)
        Me.Cbo_ColumnNo.TabIndex = 20
        Me.Cbo_ColumnNo.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(460, 456)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(199, 17)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Select Sub-Total Text Values :"
        '
        'Cbo_SubTotalTextName
        '
        Me.Cbo_SubTotalTextName.Enabled = False
        Me.Cbo_SubTotalTextName.FormattingEnabled = True
        Me.Cbo_SubTotalTextName.Items.AddRange(New Object() {"Total", "Sub Total", "Sum", "Grand Total"})
        Me.Cbo_SubTotalTextName.Location = New System.Drawing.Point(272, 623)
        Me.Cbo_SubTotalTextName.Margin = New System.Windows.Forms.Padding(4)
        Me.Cbo_SubTotalTextName.Name = "Cbo_SubTotalTextName"
        Me.Cbo_SubTotalTextName.Size = New System.Drawing.Size(140, 24)
        Me.Cbo_SubTotalTextName.TabIndex = 23
        Me.Cbo_SubTotalTextName.Visible = False
        '
        'Chk_RemoveBlankColumns
        '
        Me.Chk_RemoveBlankColumns.AutoSize = True
        Me.Chk_RemoveBlankColumns.Location = New System.Drawing.Point(39, 448)
        Me.Chk_RemoveBlankColumns.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_RemoveBlankColumns.Name = "Chk_RemoveBlankColumns"
        Me.Chk_RemoveBlankColumns.Size = New System.Drawing.Size(179, 38)
        Me.Chk_RemoveBlankColumns.TabIndex = 24
        Me.Chk_RemoveBlankColumns.Text = "Remove Blank Columns" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Having Header Cell)"
        Me.Chk_RemoveBlankColumns.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 16
        Me.ListBox1.Location = New System.Drawing.Point(667, 459)
        Me.ListBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.ListBox1.Size = New System.Drawing.Size(172, 116)
        Me.ListBox1.TabIndex = 25
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chk_SelectAll.Location = New System.Drawing.Point(424, 625)
        Me.Chk_SelectAll.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(88, 21)
        Me.Chk_SelectAll.TabIndex = 26
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Chk_SelectBasicAll
        '
        Me.Chk_SelectBasicAll.AutoSize = True
        Me.Chk_SelectBasicAll.Location = New System.Drawing.Point(531, 623)
        Me.Chk_SelectBasicAll.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_SelectBasicAll.Name = "Chk_SelectBasicAll"
        Me.Chk_SelectBasicAll.Size = New System.Drawing.Size(160, 21)
        Me.Chk_SelectBasicAll.TabIndex = 27
        Me.Chk_SelectBasicAll.Text = "Select Basic Options"
        Me.Chk_SelectBasicAll.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rb_SingleSheet)
        Me.GroupBox1.Controls.Add(Me.Rb_MultipleSheets)
        Me.GroupBox1.Location = New System.Drawing.Point(21, 14)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(395, 75)
        Me.GroupBox1.TabIndex = 28
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Sheet Option :"
        '
        'Rb_SingleSheet
        '
        Me.Rb_SingleSheet.AutoSize = True
        Me.Rb_SingleSheet.Checked = True
        Me.Rb_SingleSheet.Location = New System.Drawing.Point(73, 32)
        Me.Rb_SingleSheet.Margin = New System.Windows.Forms.Padding(4)
        Me.Rb_SingleSheet.Name = "Rb_SingleSheet"
        Me.Rb_SingleSheet.Size = New System.Drawing.Size(97, 21)
        Me.Rb_SingleSheet.TabIndex = 29
        Me.Rb_SingleSheet.TabStop = True
        Me.Rb_SingleSheet.Text = "Worksheet"
        Me.Rb_SingleSheet.UseVisualStyleBackColor = True
        '
        'Rb_MultipleSheets
        '
        Me.Rb_MultipleSheets.AutoSize = True
        Me.Rb_MultipleSheets.Location = New System.Drawing.Point(229, 32)
        Me.Rb_MultipleSheets.Margin = New System.Windows.Forms.Padding(4)
        Me.Rb_MultipleSheets.Name = "Rb_MultipleSheets"
        Me.Rb_MultipleSheets.Size = New System.Drawing.Size(93, 21)
        Me.Rb_MultipleSheets.TabIndex = 30
        Me.Rb_MultipleSheets.Text = "Workbook"
        Me.Rb_MultipleSheets.UseVisualStyleBackColor = True
        '
        'Grp_Multiple
        '
        Me.Grp_Multiple.Controls.Add(Me.Clb_listofSheets)
        Me.Grp_Multiple.Controls.Add(Me.Chk_Select_AllSheets)
        Me.Grp_Multiple.Location = New System.Drawing.Point(464, 12)
        Me.Grp_Multiple.Margin = New System.Windows.Forms.Padding(4)
        Me.Grp_Multiple.Name = "Grp_Multiple"
        Me.Grp_Multiple.Padding = New System.Windows.Forms.Padding(4)
        Me.Grp_Multiple.Size = New System.Drawing.Size(327, 230)
        Me.Grp_Multiple.TabIndex = 29
        Me.Grp_Multiple.TabStop = False
        Me.Grp_Multiple.Text = "List of Sheets :"
        '
        'Clb_listofSheets
        '
        Me.Clb_listofSheets.CheckOnClick = True
        Me.Clb_listofSheets.FormattingEnabled = True
        Me.Clb_listofSheets.Location = New System.Drawing.Point(8, 23)
        Me.Clb_listofSheets.Margin = New System.Windows.Forms.Padding(4)
        Me.Clb_listofSheets.Name = "Clb_listofSheets"
        Me.Clb_listofSheets.Size = New System.Drawing.Size(284, 157)
        Me.Clb_listofSheets.TabIndex = 52
        '
        'Chk_Select_AllSheets
        '
        Me.Chk_Select_AllSheets.AutoSize = True
        Me.Chk_Select_AllSheets.Location = New System.Drawing.Point(221, 202)
        Me.Chk_Select_AllSheets.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_Select_AllSheets.Name = "Chk_Select_AllSheets"
        Me.Chk_Select_AllSheets.Size = New System.Drawing.Size(88, 21)
        Me.Chk_Select_AllSheets.TabIndex = 51
        Me.Chk_Select_AllSheets.Text = "Select All"
        Me.Chk_Select_AllSheets.UseVisualStyleBackColor = True
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 16
        Me.ListBox2.Location = New System.Drawing.Point(667, 282)
        Me.ListBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.ListBox2.Size = New System.Drawing.Size(172, 116)
        Me.ListBox2.TabIndex = 50
        Me.ListBox2.Visible = False
        '
        'Chk_UnmergeAllData
        '
        Me.Chk_UnmergeAllData.AutoSize = True
        Me.Chk_UnmergeAllData.Location = New System.Drawing.Point(39, 358)
        Me.Chk_UnmergeAllData.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_UnmergeAllData.Name = "Chk_UnmergeAllData"
        Me.Chk_UnmergeAllData.Size = New System.Drawing.Size(141, 21)
        Me.Chk_UnmergeAllData.TabIndex = 30
        Me.Chk_UnmergeAllData.Text = "Unmerge All Data"
        Me.Chk_UnmergeAllData.UseVisualStyleBackColor = True
        '
        'Chk_SubTotal_SelectAll
        '
        Me.Chk_SubTotal_SelectAll.AutoSize = True
        Me.Chk_SubTotal_SelectAll.Location = New System.Drawing.Point(564, 556)
        Me.Chk_SubTotal_SelectAll.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_SubTotal_SelectAll.Name = "Chk_SubTotal_SelectAll"
        Me.Chk_SubTotal_SelectAll.Size = New System.Drawing.Size(88, 21)
        Me.Chk_SubTotal_SelectAll.TabIndex = 51
        Me.Chk_SubTotal_SelectAll.Text = "Select All"
        Me.Chk_SubTotal_SelectAll.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(552, 583)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(290, 34)
        Me.Label5.TabIndex = 52
        Me.Label5.Text = "* To customise sub-total search criteria, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   double click on any of the sub-total options"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(247, 553)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(261, 17)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Select Column No to Remove Sub Total:"
        Me.Label2.Visible = False
        '
        'chk_RemoveBlankRows
        '
        Me.chk_RemoveBlankRows.AutoSize = True
        Me.chk_RemoveBlankRows.Location = New System.Drawing.Point(404, 358)
        Me.chk_RemoveBlankRows.Margin = New System.Windows.Forms.Padding(4)
        Me.chk_RemoveBlankRows.Name = "chk_RemoveBlankRows"
        Me.chk_RemoveBlankRows.Size = New System.Drawing.Size(209, 38)
        Me.chk_RemoveBlankRows.TabIndex = 53
        Me.chk_RemoveBlankRows.Text = "Remove Blank Rows" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Having data in 1st cell only)"
        Me.chk_RemoveBlankRows.UseVisualStyleBackColor = True
        '
        'Chk_HeaderRow
        '
        Me.Chk_HeaderRow.AutoSize = True
        Me.Chk_HeaderRow.Location = New System.Drawing.Point(196, 145)
        Me.Chk_HeaderRow.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_HeaderRow.Name = "Chk_HeaderRow"
        Me.Chk_HeaderRow.Size = New System.Drawing.Size(242, 21)
        Me.Chk_HeaderRow.TabIndex = 54
        Me.Chk_HeaderRow.Text = "Select the Header Row (First row)"
        Me.Chk_HeaderRow.UseVisualStyleBackColor = True
        '
        'txt_CellAddress
        '
        Me.txt_CellAddress.Enabled = False
        Me.txt_CellAddress.Location = New System.Drawing.Point(251, 174)
        Me.txt_CellAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.txt_CellAddress.Name = "txt_CellAddress"
        Me.txt_CellAddress.Size = New System.Drawing.Size(132, 22)
        Me.txt_CellAddress.TabIndex = 55
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(124, 657)
        Me.Btn_QuickTip.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(100, 44)
        Me.Btn_QuickTip.TabIndex = 56
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Chk_RemoveLeadingTrailingSpaces
        '
        Me.Chk_RemoveLeadingTrailingSpaces.AutoSize = True
        Me.Chk_RemoveLeadingTrailingSpaces.Location = New System.Drawing.Point(404, 277)
        Me.Chk_RemoveLeadingTrailingSpaces.Name = "Chk_RemoveLeadingTrailingSpaces"
        Me.Chk_RemoveLeadingTrailingSpaces.Size = New System.Drawing.Size(252, 21)
        Me.Chk_RemoveLeadingTrailingSpaces.TabIndex = 57
        Me.Chk_RemoveLeadingTrailingSpaces.Text = "Remove Leading && Trailing Spaces"
        Me.Chk_RemoveLeadingTrailingSpaces.UseVisualStyleBackColor = True
        '
        'Chk_RemoveHyperLink
        '
        Me.Chk_RemoveHyperLink.AutoSize = True
        Me.Chk_RemoveHyperLink.Location = New System.Drawing.Point(404, 250)
        Me.Chk_RemoveHyperLink.Name = "Chk_RemoveHyperLink"
        Me.Chk_RemoveHyperLink.Size = New System.Drawing.Size(171, 21)
        Me.Chk_RemoveHyperLink.TabIndex = 58
        Me.Chk_RemoveHyperLink.Text = "Remove Hyper Link(s)"
        Me.Chk_RemoveHyperLink.UseVisualStyleBackColor = True
        '
        'Frm_HarmoniseWorksheet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Btn_Cancel
        Me.ClientSize = New System.Drawing.Size(865, 708)
        Me.Controls.Add(Me.Chk_RemoveHyperLink)
        Me.Controls.Add(Me.Chk_RemoveLeadingTrailingSpaces)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.txt_CellAddress)
        Me.Controls.Add(Me.Chk_HeaderRow)
        Me.Controls.Add(Me.chk_RemoveBlankRows)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Chk_SubTotal_SelectAll)
        Me.Controls.Add(Me.Chk_UnmergeAllData)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.Grp_Multiple)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Chk_SelectBasicAll)
        Me.Controls.Add(Me.Chk_RemoveObject_Images)
        Me.Controls.Add(Me.Chk_SelectAll)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.Chk_RemoveBlankColumns)
        Me.Controls.Add(Me.Cbo_SubTotalTextName)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Cbo_ColumnNo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Lvl_RemoveTopXRows)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Txt_NameBlankColumn)
        Me.Controls.Add(Me.Txt_RemoveTopXRows)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Chk_RetainOriginalCopyOfWorkbook)
        Me.Controls.Add(Me.Chk_RemoveSubTotal)
        Me.Controls.Add(Me.Chk_RemoveEmptyRows)
        Me.Controls.Add(Me.Chk_UniqueColumnHeadings)
        Me.Controls.Add(Me.Chk_NameBlankColumn)
        Me.Controls.Add(Me.Chk_VerifyColumnName)
        Me.Controls.Add(Me.Chk_RemoveEmptyColumns)
        Me.Controls.Add(Me.Chk_UnmergeColumnHeading)
        Me.Controls.Add(Me.Chk_RemoveTopXRows)
        Me.Controls.Add(Me.Chk_WorksheetName)
        Me.Controls.Add(Me.Chk_WorkbookName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_HarmoniseWorksheet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Harmonise Sheet(s)"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Grp_Multiple.ResumeLayout(False)
        Me.Grp_Multiple.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
