Partial Class Frm_BackDatedTrans
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_BackDatedTrans))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cb_SelectWorksheet = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btn_BrowseWorkbook = New System.Windows.Forms.Button()
        Me.txt_WorkbookPath = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.rb_SelectWorkbook = New System.Windows.Forms.RadioButton()
        Me.rb_CurrentWorkbook = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cb_SelectDateField = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cb_SelectPrimaryField = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lbl_SelectGapField = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cb_SelectGapField = New System.Windows.Forms.ComboBox()
        Me.chk_DispDuplicates = New System.Windows.Forms.CheckBox()
        Me.chk_DispGaps = New System.Windows.Forms.CheckBox()
        Me.chk_DispBackDated = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Chk_ExtractResults = New System.Windows.Forms.CheckBox()
        Me.chk_AddComments = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.rb_SortedData = New System.Windows.Forms.RadioButton()
        Me.rb_OriginalData = New System.Windows.Forms.RadioButton()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.FindUniqueValues = New System.Windows.Forms.TabPage()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.FindUniqueValues.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox6, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox2, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox3, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox4, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox5, 0, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 58.64662!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 41.35338!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 52.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 86.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 83.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(413, 407)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Controls.Add(Me.Label9)
        Me.GroupBox6.Controls.Add(Me.cb_SelectWorksheet)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox6.Location = New System.Drawing.Point(3, 82)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(407, 50)
        Me.GroupBox6.TabIndex = 3
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Select Worksheet :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(66, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Select Worksheet :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(12, 22)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 79
        Me.Label9.Text = "STEP 2:"
        '
        'cb_SelectWorksheet
        '
        Me.cb_SelectWorksheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_SelectWorksheet.FormattingEnabled = True
        Me.cb_SelectWorksheet.Location = New System.Drawing.Point(173, 19)
        Me.cb_SelectWorksheet.Name = "cb_SelectWorksheet"
        Me.cb_SelectWorksheet.Size = New System.Drawing.Size(221, 21)
        Me.cb_SelectWorksheet.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btn_BrowseWorkbook)
        Me.GroupBox1.Controls.Add(Me.txt_WorkbookPath)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.rb_SelectWorkbook)
        Me.GroupBox1.Controls.Add(Me.rb_CurrentWorkbook)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(407, 73)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Workbook :"
        '
        'btn_BrowseWorkbook
        '
        Me.btn_BrowseWorkbook.Location = New System.Drawing.Point(319, 41)
        Me.btn_BrowseWorkbook.Name = "btn_BrowseWorkbook"
        Me.btn_BrowseWorkbook.Size = New System.Drawing.Size(75, 23)
        Me.btn_BrowseWorkbook.TabIndex = 3
        Me.btn_BrowseWorkbook.Text = "Browse"
        Me.btn_BrowseWorkbook.UseVisualStyleBackColor = True
        Me.btn_BrowseWorkbook.Visible = False
        '
        'txt_WorkbookPath
        '
        Me.txt_WorkbookPath.Location = New System.Drawing.Point(77, 43)
        Me.txt_WorkbookPath.Name = "txt_WorkbookPath"
        Me.txt_WorkbookPath.Size = New System.Drawing.Size(233, 20)
        Me.txt_WorkbookPath.TabIndex = 2
        Me.txt_WorkbookPath.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(12, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 13)
        Me.Label10.TabIndex = 78
        Me.Label10.Text = "STEP 1:"
        '
        'rb_SelectWorkbook
        '
        Me.rb_SelectWorkbook.AutoSize = True
        Me.rb_SelectWorkbook.Location = New System.Drawing.Point(252, 20)
        Me.rb_SelectWorkbook.Name = "rb_SelectWorkbook"
        Me.rb_SelectWorkbook.Size = New System.Drawing.Size(108, 17)
        Me.rb_SelectWorkbook.TabIndex = 1
        Me.rb_SelectWorkbook.Text = "Select Workbook"
        Me.rb_SelectWorkbook.UseVisualStyleBackColor = True
        '
        'rb_CurrentWorkbook
        '
        Me.rb_CurrentWorkbook.AutoSize = True
        Me.rb_CurrentWorkbook.Checked = True
        Me.rb_CurrentWorkbook.Location = New System.Drawing.Point(89, 20)
        Me.rb_CurrentWorkbook.Name = "rb_CurrentWorkbook"
        Me.rb_CurrentWorkbook.Size = New System.Drawing.Size(112, 17)
        Me.rb_CurrentWorkbook.TabIndex = 0
        Me.rb_CurrentWorkbook.TabStop = True
        Me.rb_CurrentWorkbook.Text = "Current Workbook"
        Me.rb_CurrentWorkbook.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cb_SelectDateField)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.cb_SelectPrimaryField)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(3, 190)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(407, 80)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Fields :"
        '
        'cb_SelectDateField
        '
        Me.cb_SelectDateField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_SelectDateField.FormattingEnabled = True
        Me.cb_SelectDateField.Location = New System.Drawing.Point(174, 52)
        Me.cb_SelectDateField.Name = "cb_SelectDateField"
        Me.cb_SelectDateField.Size = New System.Drawing.Size(221, 21)
        Me.cb_SelectDateField.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(60, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Select Date Field :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(96, 2)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 75
        Me.Label7.Text = "STEP 4:"
        '
        'cb_SelectPrimaryField
        '
        Me.cb_SelectPrimaryField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_SelectPrimaryField.FormattingEnabled = True
        Me.cb_SelectPrimaryField.Location = New System.Drawing.Point(174, 19)
        Me.cb_SelectPrimaryField.Name = "cb_SelectPrimaryField"
        Me.cb_SelectPrimaryField.Size = New System.Drawing.Size(221, 21)
        Me.cb_SelectPrimaryField.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(60, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select Index Field :"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lbl_SelectGapField)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.cb_SelectGapField)
        Me.GroupBox3.Controls.Add(Me.chk_DispDuplicates)
        Me.GroupBox3.Controls.Add(Me.chk_DispGaps)
        Me.GroupBox3.Controls.Add(Me.chk_DispBackDated)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(3, 276)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(407, 77)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Result Options :"
        '
        'lbl_SelectGapField
        '
        Me.lbl_SelectGapField.AutoSize = True
        Me.lbl_SelectGapField.Location = New System.Drawing.Point(96, 50)
        Me.lbl_SelectGapField.Name = "lbl_SelectGapField"
        Me.lbl_SelectGapField.Size = New System.Drawing.Size(68, 13)
        Me.lbl_SelectGapField.TabIndex = 4
        Me.lbl_SelectGapField.Text = "Select Field :"
        Me.lbl_SelectGapField.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(12, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 76
        Me.Label4.Text = "STEP 5:"
        '
        'cb_SelectGapField
        '
        Me.cb_SelectGapField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_SelectGapField.FormattingEnabled = True
        Me.cb_SelectGapField.Location = New System.Drawing.Point(173, 47)
        Me.cb_SelectGapField.Name = "cb_SelectGapField"
        Me.cb_SelectGapField.Size = New System.Drawing.Size(197, 21)
        Me.cb_SelectGapField.TabIndex = 4
        Me.cb_SelectGapField.Visible = False
        '
        'chk_DispDuplicates
        '
        Me.chk_DispDuplicates.AutoSize = True
        Me.chk_DispDuplicates.Location = New System.Drawing.Point(213, 22)
        Me.chk_DispDuplicates.Name = "chk_DispDuplicates"
        Me.chk_DispDuplicates.Size = New System.Drawing.Size(76, 17)
        Me.chk_DispDuplicates.TabIndex = 2
        Me.chk_DispDuplicates.Text = "Duplicates"
        Me.chk_DispDuplicates.UseVisualStyleBackColor = True
        '
        'chk_DispGaps
        '
        Me.chk_DispGaps.AutoSize = True
        Me.chk_DispGaps.Location = New System.Drawing.Point(319, 22)
        Me.chk_DispGaps.Name = "chk_DispGaps"
        Me.chk_DispGaps.Size = New System.Drawing.Size(51, 17)
        Me.chk_DispGaps.TabIndex = 1
        Me.chk_DispGaps.Text = "Gaps"
        Me.chk_DispGaps.UseVisualStyleBackColor = True
        '
        'chk_DispBackDated
        '
        Me.chk_DispBackDated.AutoSize = True
        Me.chk_DispBackDated.Checked = True
        Me.chk_DispBackDated.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_DispBackDated.Location = New System.Drawing.Point(67, 22)
        Me.chk_DispBackDated.Name = "chk_DispBackDated"
        Me.chk_DispBackDated.Size = New System.Drawing.Size(118, 17)
        Me.chk_DispBackDated.TabIndex = 0
        Me.chk_DispBackDated.Text = "Back-Dated Entries"
        Me.chk_DispBackDated.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Chk_ExtractResults)
        Me.GroupBox4.Controls.Add(Me.chk_AddComments)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Location = New System.Drawing.Point(3, 359)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(407, 45)
        Me.GroupBox4.TabIndex = 7
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Display Options :"
        '
        'Chk_ExtractResults
        '
        Me.Chk_ExtractResults.AutoSize = True
        Me.Chk_ExtractResults.Location = New System.Drawing.Point(229, 20)
        Me.Chk_ExtractResults.Name = "Chk_ExtractResults"
        Me.Chk_ExtractResults.Size = New System.Drawing.Size(97, 17)
        Me.Chk_ExtractResults.TabIndex = 1
        Me.Chk_ExtractResults.Text = "Extract Results"
        Me.Chk_ExtractResults.UseVisualStyleBackColor = True
        '
        'chk_AddComments
        '
        Me.chk_AddComments.AutoSize = True
        Me.chk_AddComments.Checked = True
        Me.chk_AddComments.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_AddComments.Location = New System.Drawing.Point(66, 20)
        Me.chk_AddComments.Name = "chk_AddComments"
        Me.chk_AddComments.Size = New System.Drawing.Size(97, 17)
        Me.chk_AddComments.TabIndex = 0
        Me.chk_AddComments.Text = "Add Comments"
        Me.chk_AddComments.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.rb_SortedData)
        Me.GroupBox5.Controls.Add(Me.rb_OriginalData)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 138)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(407, 45)
        Me.GroupBox5.TabIndex = 8
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Select Type of Data :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(12, 21)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 80
        Me.Label8.Text = "STEP 3:"
        '
        'rb_SortedData
        '
        Me.rb_SortedData.AutoSize = True
        Me.rb_SortedData.Checked = True
        Me.rb_SortedData.Location = New System.Drawing.Point(77, 19)
        Me.rb_SortedData.Name = "rb_SortedData"
        Me.rb_SortedData.Size = New System.Drawing.Size(59, 17)
        Me.rb_SortedData.TabIndex = 1
        Me.rb_SortedData.TabStop = True
        Me.rb_SortedData.Text = "Sorted "
        Me.rb_SortedData.UseVisualStyleBackColor = True
        '
        'rb_OriginalData
        '
        Me.rb_OriginalData.AutoSize = True
        Me.rb_OriginalData.Location = New System.Drawing.Point(252, 19)
        Me.rb_OriginalData.Name = "rb_OriginalData"
        Me.rb_OriginalData.Size = New System.Drawing.Size(63, 17)
        Me.rb_OriginalData.TabIndex = 0
        Me.rb_OriginalData.Text = "Original "
        Me.rb_OriginalData.UseVisualStyleBackColor = True
        '
        'btn_Help
        '
        Me.btn_Help.Location = New System.Drawing.Point(9, 456)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(64, 26)
        Me.btn_Help.TabIndex = 0
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(287, 455)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(64, 26)
        Me.btn_OK.TabIndex = 1
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Location = New System.Drawing.Point(363, 455)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(64, 26)
        Me.btn_Cancel.TabIndex = 2
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.FindUniqueValues)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.DisplayStyle = System.Windows.Forms.TabStyle.Office2010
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
        Me.TabControl1.Location = New System.Drawing.Point(1, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(430, 450)
        Me.TabControl1.TabIndex = 1
        '
        'FindUniqueValues
        '
        Me.FindUniqueValues.AccessibleName = "tabCtrlFindUniqueValues"
        Me.FindUniqueValues.BackColor = System.Drawing.SystemColors.Control
        Me.FindUniqueValues.Controls.Add(Me.TableLayoutPanel1)
        Me.FindUniqueValues.Location = New System.Drawing.Point(4, 27)
        Me.FindUniqueValues.Name = "FindUniqueValues"
        Me.FindUniqueValues.Padding = New System.Windows.Forms.Padding(3)
        Me.FindUniqueValues.Size = New System.Drawing.Size(422, 419)
        Me.FindUniqueValues.TabIndex = 0
        Me.FindUniqueValues.Text = "Input"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Lst_SelInputFld)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(422, 419)
        Me.TabPage1.TabIndex = 5
        Me.TabPage1.Text = "Select Fields"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Chk_LstSelFldSelAll
        '
        Me.Chk_LstSelFldSelAll.AutoSize = True
        Me.Chk_LstSelFldSelAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_LstSelFldSelAll.Location = New System.Drawing.Point(25, 305)
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_LstSelFldSelAll.TabIndex = 44
        Me.Chk_LstSelFldSelAll.Text = "Select &All"
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(22, 28)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 13)
        Me.Label6.TabIndex = 43
        Me.Label6.Text = "Selected Fields:"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(25, 53)
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(368, 244)
        Me.Lst_SelInputFld.TabIndex = 42
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(80, 456)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 26)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_BackDatedTrans
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(431, 485)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.btn_Help)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_BackDatedTrans"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Back-Dated Entries"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.FindUniqueValues.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents btn_BrowseWorkbook As Button
    Friend WithEvents txt_WorkbookPath As TextBox
    Friend WithEvents rb_SelectWorkbook As RadioButton
    Friend WithEvents rb_CurrentWorkbook As RadioButton
End Class
