Partial Class Frm_CompareSheets_Changes
    Inherits System.Windows.Forms.Form

    'NOTE: If required, the following procedure must be run 
    'using the Windows Form Designer. 
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_CompareSheets_Changes))
        Me.BrowseBtn = New System.Windows.Forms.Button()
        Me.Lbl_SecondaryWorkbookName = New System.Windows.Forms.Label()
        Me.Lbl_PrimaryWorkbookName = New System.Windows.Forms.Label()
        Me.Chk_UnChangedHighlight = New System.Windows.Forms.CheckBox()
        Me.Chk_ChangedHighlight = New System.Windows.Forms.CheckBox()
        Me.ComboSheetName2 = New System.Windows.Forms.ComboBox()
        Me.ComboSheetName1 = New System.Windows.Forms.ComboBox()
        Me.ComboWorkBookName2 = New System.Windows.Forms.ComboBox()
        Me.ComboWorkBookName1 = New System.Windows.Forms.ComboBox()
        Me.Lbl_OldSheet = New System.Windows.Forms.Label()
        Me.Lbl_Newsheet = New System.Windows.Forms.Label()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.IdentifyChanges = New System.Windows.Forms.TabPage()
        Me.GrpBox_Title = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Clb_DisplayFields = New System.Windows.Forms.CheckedListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Clb_IndexField = New System.Windows.Forms.CheckedListBox()
        Me.Chk_ExtractDeletedRows = New System.Windows.Forms.CheckBox()
        Me.Chk_ExtractAddedRows = New System.Windows.Forms.CheckBox()
        Me.Chk_ExtractListOfChanges = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Rb_RowValues = New System.Windows.Forms.RadioButton()
        Me.Rb_RowPosition = New System.Windows.Forms.RadioButton()
        Me.GrpBox_IdentifyOptions = New System.Windows.Forms.GroupBox()
        Me.Rb_DisplayBothSheets = New System.Windows.Forms.RadioButton()
        Me.RB_DisplayNewSheet = New System.Windows.Forms.RadioButton()
        Me.DGV_Extract = New System.Windows.Forms.DataGridView()
        Me.Worksheet_Name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cell_Address = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Previous_Value = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Latest_Value = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel_NotChanged = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Radio1 = New System.Windows.Forms.RadioButton()
        Me.Radio2 = New System.Windows.Forms.RadioButton()
        Me.Radio3 = New System.Windows.Forms.RadioButton()
        Me.Radio4 = New System.Windows.Forms.RadioButton()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel_Changed = New System.Windows.Forms.Panel()
        Me.RadioRed = New System.Windows.Forms.RadioButton()
        Me.RadioGreen = New System.Windows.Forms.RadioButton()
        Me.RadioBlue = New System.Windows.Forms.RadioButton()
        Me.RadioYellow = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Chk_AddComments = New System.Windows.Forms.CheckBox()
        Me.GrpBox_WorkbookOptions = New System.Windows.Forms.GroupBox()
        Me.TextFilePath = New System.Windows.Forms.TextBox()
        Me.RadioLocation = New System.Windows.Forms.RadioButton()
        Me.RadioExcel = New System.Windows.Forms.RadioButton()
        Me.tabCtrlDataSequence = New System.Windows.Forms.CustomTabControl()
        Me.DGV_AddedRows = New System.Windows.Forms.DataGridView()
        Me.DGV_DeletedRows = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.IdentifyChanges.SuspendLayout()
        Me.GrpBox_Title.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GrpBox_IdentifyOptions.SuspendLayout()
        CType(Me.DGV_Extract, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_NotChanged.SuspendLayout()
        Me.Panel_Changed.SuspendLayout()
        Me.GrpBox_WorkbookOptions.SuspendLayout()
        Me.tabCtrlDataSequence.SuspendLayout()
        CType(Me.DGV_AddedRows, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_DeletedRows, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BrowseBtn
        '
        Me.BrowseBtn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BrowseBtn.Location = New System.Drawing.Point(529, 54)
        Me.BrowseBtn.Margin = New System.Windows.Forms.Padding(4)
        Me.BrowseBtn.Name = "BrowseBtn"
        Me.BrowseBtn.Size = New System.Drawing.Size(100, 28)
        Me.BrowseBtn.TabIndex = 2
        Me.BrowseBtn.Text = "Browse"
        Me.BrowseBtn.UseVisualStyleBackColor = True
        '
        'Lbl_SecondaryWorkbookName
        '
        Me.Lbl_SecondaryWorkbookName.AutoSize = True
        Me.Lbl_SecondaryWorkbookName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_SecondaryWorkbookName.Location = New System.Drawing.Point(431, 37)
        Me.Lbl_SecondaryWorkbookName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_SecondaryWorkbookName.Name = "Lbl_SecondaryWorkbookName"
        Me.Lbl_SecondaryWorkbookName.Size = New System.Drawing.Size(185, 17)
        Me.Lbl_SecondaryWorkbookName.TabIndex = 28
        Me.Lbl_SecondaryWorkbookName.Text = "Secondary Workbook Name"
        '
        'Lbl_PrimaryWorkbookName
        '
        Me.Lbl_PrimaryWorkbookName.AutoSize = True
        Me.Lbl_PrimaryWorkbookName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_PrimaryWorkbookName.Location = New System.Drawing.Point(91, 37)
        Me.Lbl_PrimaryWorkbookName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_PrimaryWorkbookName.Name = "Lbl_PrimaryWorkbookName"
        Me.Lbl_PrimaryWorkbookName.Size = New System.Drawing.Size(165, 17)
        Me.Lbl_PrimaryWorkbookName.TabIndex = 27
        Me.Lbl_PrimaryWorkbookName.Text = "Primary Workbook Name"
        '
        'Chk_UnChangedHighlight
        '
        Me.Chk_UnChangedHighlight.AutoSize = True
        Me.Chk_UnChangedHighlight.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_UnChangedHighlight.Location = New System.Drawing.Point(757, 369)
        Me.Chk_UnChangedHighlight.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_UnChangedHighlight.Name = "Chk_UnChangedHighlight"
        Me.Chk_UnChangedHighlight.Size = New System.Drawing.Size(255, 21)
        Me.Chk_UnChangedHighlight.TabIndex = 12
        Me.Chk_UnChangedHighlight.Text = "Identify Cells that have not changed"
        Me.Chk_UnChangedHighlight.UseVisualStyleBackColor = True
        Me.Chk_UnChangedHighlight.Visible = False
        '
        'Chk_ChangedHighlight
        '
        Me.Chk_ChangedHighlight.AutoSize = True
        Me.Chk_ChangedHighlight.Checked = True
        Me.Chk_ChangedHighlight.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_ChangedHighlight.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_ChangedHighlight.Location = New System.Drawing.Point(757, 278)
        Me.Chk_ChangedHighlight.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_ChangedHighlight.Name = "Chk_ChangedHighlight"
        Me.Chk_ChangedHighlight.Size = New System.Drawing.Size(231, 21)
        Me.Chk_ChangedHighlight.TabIndex = 11
        Me.Chk_ChangedHighlight.Text = "Identify Cells that have changed"
        Me.Chk_ChangedHighlight.UseVisualStyleBackColor = True
        Me.Chk_ChangedHighlight.Visible = False
        '
        'ComboSheetName2
        '
        Me.ComboSheetName2.FormattingEnabled = True
        Me.ComboSheetName2.Location = New System.Drawing.Point(385, 128)
        Me.ComboSheetName2.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboSheetName2.Name = "ComboSheetName2"
        Me.ComboSheetName2.Size = New System.Drawing.Size(244, 24)
        Me.ComboSheetName2.TabIndex = 6
        '
        'ComboSheetName1
        '
        Me.ComboSheetName1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboSheetName1.FormattingEnabled = True
        Me.ComboSheetName1.Location = New System.Drawing.Point(39, 129)
        Me.ComboSheetName1.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboSheetName1.Name = "ComboSheetName1"
        Me.ComboSheetName1.Size = New System.Drawing.Size(247, 24)
        Me.ComboSheetName1.TabIndex = 5
        '
        'ComboWorkBookName2
        '
        Me.ComboWorkBookName2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboWorkBookName2.FormattingEnabled = True
        Me.ComboWorkBookName2.Location = New System.Drawing.Point(385, 62)
        Me.ComboWorkBookName2.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboWorkBookName2.Name = "ComboWorkBookName2"
        Me.ComboWorkBookName2.Size = New System.Drawing.Size(244, 24)
        Me.ComboWorkBookName2.TabIndex = 4
        '
        'ComboWorkBookName1
        '
        Me.ComboWorkBookName1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboWorkBookName1.FormattingEnabled = True
        Me.ComboWorkBookName1.Location = New System.Drawing.Point(39, 62)
        Me.ComboWorkBookName1.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboWorkBookName1.Name = "ComboWorkBookName1"
        Me.ComboWorkBookName1.Size = New System.Drawing.Size(247, 24)
        Me.ComboWorkBookName1.TabIndex = 3
        '
        'Lbl_OldSheet
        '
        Me.Lbl_OldSheet.AutoSize = True
        Me.Lbl_OldSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_OldSheet.Location = New System.Drawing.Point(431, 105)
        Me.Lbl_OldSheet.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_OldSheet.Name = "Lbl_OldSheet"
        Me.Lbl_OldSheet.Size = New System.Drawing.Size(199, 17)
        Me.Lbl_OldSheet.TabIndex = 2
        Me.Lbl_OldSheet.Text = "Secondary Sheet To Compare"
        '
        'Lbl_Newsheet
        '
        Me.Lbl_Newsheet.AutoSize = True
        Me.Lbl_Newsheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_Newsheet.Location = New System.Drawing.Point(91, 105)
        Me.Lbl_Newsheet.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lbl_Newsheet.Name = "Lbl_Newsheet"
        Me.Lbl_Newsheet.Size = New System.Drawing.Size(179, 17)
        Me.Lbl_Newsheet.TabIndex = 1
        Me.Lbl_Newsheet.Text = "Primary Sheet To Compare"
        '
        'btnHelp
        '
        Me.btnHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnHelp.Location = New System.Drawing.Point(8, 546)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(4)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(97, 43)
        Me.btnHelp.TabIndex = 15
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Cancel.Location = New System.Drawing.Point(633, 549)
        Me.Btn_Cancel.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(97, 43)
        Me.Btn_Cancel.TabIndex = 14
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_OK.Location = New System.Drawing.Point(517, 549)
        Me.Btn_OK.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(97, 43)
        Me.Btn_OK.TabIndex = 13
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'IdentifyChanges
        '
        Me.IdentifyChanges.AccessibleName = ""
        Me.IdentifyChanges.BackColor = System.Drawing.SystemColors.Control
        Me.IdentifyChanges.Controls.Add(Me.GrpBox_Title)
        Me.IdentifyChanges.Location = New System.Drawing.Point(4, 30)
        Me.IdentifyChanges.Margin = New System.Windows.Forms.Padding(4)
        Me.IdentifyChanges.Name = "IdentifyChanges"
        Me.IdentifyChanges.Padding = New System.Windows.Forms.Padding(4)
        Me.IdentifyChanges.Size = New System.Drawing.Size(725, 506)
        Me.IdentifyChanges.TabIndex = 0
        Me.IdentifyChanges.Text = "Input"
        '
        'GrpBox_Title
        '
        Me.GrpBox_Title.Controls.Add(Me.Label8)
        Me.GrpBox_Title.Controls.Add(Me.Label6)
        Me.GrpBox_Title.Controls.Add(Me.Label5)
        Me.GrpBox_Title.Controls.Add(Me.Label4)
        Me.GrpBox_Title.Controls.Add(Me.Label3)
        Me.GrpBox_Title.Controls.Add(Me.Clb_DisplayFields)
        Me.GrpBox_Title.Controls.Add(Me.Label2)
        Me.GrpBox_Title.Controls.Add(Me.Label1)
        Me.GrpBox_Title.Controls.Add(Me.Clb_IndexField)
        Me.GrpBox_Title.Controls.Add(Me.Chk_ExtractDeletedRows)
        Me.GrpBox_Title.Controls.Add(Me.Chk_ExtractAddedRows)
        Me.GrpBox_Title.Controls.Add(Me.Chk_ExtractListOfChanges)
        Me.GrpBox_Title.Controls.Add(Me.Lbl_SecondaryWorkbookName)
        Me.GrpBox_Title.Controls.Add(Me.Lbl_PrimaryWorkbookName)
        Me.GrpBox_Title.Controls.Add(Me.ComboSheetName2)
        Me.GrpBox_Title.Controls.Add(Me.ComboSheetName1)
        Me.GrpBox_Title.Controls.Add(Me.ComboWorkBookName2)
        Me.GrpBox_Title.Controls.Add(Me.ComboWorkBookName1)
        Me.GrpBox_Title.Controls.Add(Me.Lbl_OldSheet)
        Me.GrpBox_Title.Controls.Add(Me.Lbl_Newsheet)
        Me.GrpBox_Title.Location = New System.Drawing.Point(8, 7)
        Me.GrpBox_Title.Margin = New System.Windows.Forms.Padding(4)
        Me.GrpBox_Title.Name = "GrpBox_Title"
        Me.GrpBox_Title.Padding = New System.Windows.Forms.Padding(4)
        Me.GrpBox_Title.Size = New System.Drawing.Size(688, 482)
        Me.GrpBox_Title.TabIndex = 0
        Me.GrpBox_Title.TabStop = False
        Me.GrpBox_Title.Text = "Compare two sheets and identify the differences :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(363, 105)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 17)
        Me.Label8.TabIndex = 47
        Me.Label8.Text = "STEP 4:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(20, 105)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 17)
        Me.Label6.TabIndex = 45
        Me.Label6.Text = "STEP 3:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(363, 37)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 17)
        Me.Label5.TabIndex = 44
        Me.Label5.Text = "STEP 2:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(20, 174)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 17)
        Me.Label4.TabIndex = 43
        Me.Label4.Text = "STEP 5:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(20, 37)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 17)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "STEP 1:"
        '
        'Clb_DisplayFields
        '
        Me.Clb_DisplayFields.CheckOnClick = True
        Me.Clb_DisplayFields.Enabled = False
        Me.Clb_DisplayFields.FormattingEnabled = True
        Me.Clb_DisplayFields.Location = New System.Drawing.Point(385, 207)
        Me.Clb_DisplayFields.Margin = New System.Windows.Forms.Padding(4)
        Me.Clb_DisplayFields.Name = "Clb_DisplayFields"
        Me.Clb_DisplayFields.Size = New System.Drawing.Size(247, 140)
        Me.Clb_DisplayFields.TabIndex = 37
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(431, 175)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(162, 17)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "Select Fields to Display :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(91, 174)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(203, 17)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "Select Index Field to Compare :"
        '
        'Clb_IndexField
        '
        Me.Clb_IndexField.CheckOnClick = True
        Me.Clb_IndexField.FormattingEnabled = True
        Me.Clb_IndexField.Location = New System.Drawing.Point(39, 207)
        Me.Clb_IndexField.Margin = New System.Windows.Forms.Padding(4)
        Me.Clb_IndexField.Name = "Clb_IndexField"
        Me.Clb_IndexField.Size = New System.Drawing.Size(247, 140)
        Me.Clb_IndexField.TabIndex = 34
        '
        'Chk_ExtractDeletedRows
        '
        Me.Chk_ExtractDeletedRows.AutoSize = True
        Me.Chk_ExtractDeletedRows.Checked = True
        Me.Chk_ExtractDeletedRows.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_ExtractDeletedRows.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_ExtractDeletedRows.Location = New System.Drawing.Point(39, 447)
        Me.Chk_ExtractDeletedRows.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_ExtractDeletedRows.Name = "Chk_ExtractDeletedRows"
        Me.Chk_ExtractDeletedRows.Size = New System.Drawing.Size(522, 21)
        Me.Chk_ExtractDeletedRows.TabIndex = 33
        Me.Chk_ExtractDeletedRows.Text = "Extract Rows which are available in secondary && not available in primary sheet"
        Me.Chk_ExtractDeletedRows.UseVisualStyleBackColor = True
        '
        'Chk_ExtractAddedRows
        '
        Me.Chk_ExtractAddedRows.AutoSize = True
        Me.Chk_ExtractAddedRows.Checked = True
        Me.Chk_ExtractAddedRows.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_ExtractAddedRows.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_ExtractAddedRows.Location = New System.Drawing.Point(39, 410)
        Me.Chk_ExtractAddedRows.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_ExtractAddedRows.Name = "Chk_ExtractAddedRows"
        Me.Chk_ExtractAddedRows.Size = New System.Drawing.Size(522, 21)
        Me.Chk_ExtractAddedRows.TabIndex = 32
        Me.Chk_ExtractAddedRows.Text = "Extract Rows which are available in primary && not available in secondary sheet"
        Me.Chk_ExtractAddedRows.UseVisualStyleBackColor = True
        '
        'Chk_ExtractListOfChanges
        '
        Me.Chk_ExtractListOfChanges.AutoSize = True
        Me.Chk_ExtractListOfChanges.Checked = True
        Me.Chk_ExtractListOfChanges.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_ExtractListOfChanges.Enabled = False
        Me.Chk_ExtractListOfChanges.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_ExtractListOfChanges.Location = New System.Drawing.Point(39, 373)
        Me.Chk_ExtractListOfChanges.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_ExtractListOfChanges.Name = "Chk_ExtractListOfChanges"
        Me.Chk_ExtractListOfChanges.Size = New System.Drawing.Size(173, 21)
        Me.Chk_ExtractListOfChanges.TabIndex = 31
        Me.Chk_ExtractListOfChanges.Text = "Extract List of changes"
        Me.Chk_ExtractListOfChanges.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rb_RowValues)
        Me.GroupBox1.Controls.Add(Me.Rb_RowPosition)
        Me.GroupBox1.Location = New System.Drawing.Point(744, 485)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(536, 82)
        Me.GroupBox1.TabIndex = 34
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Compare Options"
        '
        'Rb_RowValues
        '
        Me.Rb_RowValues.AutoSize = True
        Me.Rb_RowValues.Enabled = False
        Me.Rb_RowValues.Location = New System.Drawing.Point(320, 36)
        Me.Rb_RowValues.Margin = New System.Windows.Forms.Padding(4)
        Me.Rb_RowValues.Name = "Rb_RowValues"
        Me.Rb_RowValues.Size = New System.Drawing.Size(123, 21)
        Me.Rb_RowValues.TabIndex = 1
        Me.Rb_RowValues.TabStop = True
        Me.Rb_RowValues.Text = "By Row Values"
        Me.Rb_RowValues.UseVisualStyleBackColor = True
        '
        'Rb_RowPosition
        '
        Me.Rb_RowPosition.AutoSize = True
        Me.Rb_RowPosition.Checked = True
        Me.Rb_RowPosition.Location = New System.Drawing.Point(57, 36)
        Me.Rb_RowPosition.Margin = New System.Windows.Forms.Padding(4)
        Me.Rb_RowPosition.Name = "Rb_RowPosition"
        Me.Rb_RowPosition.Size = New System.Drawing.Size(130, 21)
        Me.Rb_RowPosition.TabIndex = 0
        Me.Rb_RowPosition.TabStop = True
        Me.Rb_RowPosition.Text = "By Row Position"
        Me.Rb_RowPosition.UseVisualStyleBackColor = True
        '
        'GrpBox_IdentifyOptions
        '
        Me.GrpBox_IdentifyOptions.Controls.Add(Me.Rb_DisplayBothSheets)
        Me.GrpBox_IdentifyOptions.Controls.Add(Me.RB_DisplayNewSheet)
        Me.GrpBox_IdentifyOptions.Location = New System.Drawing.Point(757, 191)
        Me.GrpBox_IdentifyOptions.Margin = New System.Windows.Forms.Padding(4)
        Me.GrpBox_IdentifyOptions.Name = "GrpBox_IdentifyOptions"
        Me.GrpBox_IdentifyOptions.Padding = New System.Windows.Forms.Padding(4)
        Me.GrpBox_IdentifyOptions.Size = New System.Drawing.Size(660, 54)
        Me.GrpBox_IdentifyOptions.TabIndex = 35
        Me.GrpBox_IdentifyOptions.TabStop = False
        Me.GrpBox_IdentifyOptions.Text = "Identify Options"
        Me.GrpBox_IdentifyOptions.Visible = False
        '
        'Rb_DisplayBothSheets
        '
        Me.Rb_DisplayBothSheets.AutoSize = True
        Me.Rb_DisplayBothSheets.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_DisplayBothSheets.Location = New System.Drawing.Point(296, 23)
        Me.Rb_DisplayBothSheets.Margin = New System.Windows.Forms.Padding(4)
        Me.Rb_DisplayBothSheets.Name = "Rb_DisplayBothSheets"
        Me.Rb_DisplayBothSheets.Size = New System.Drawing.Size(288, 21)
        Me.Rb_DisplayBothSheets.TabIndex = 1
        Me.Rb_DisplayBothSheets.Text = "Display both New and Old sheet Records"
        Me.Rb_DisplayBothSheets.UseVisualStyleBackColor = True
        Me.Rb_DisplayBothSheets.Visible = False
        '
        'RB_DisplayNewSheet
        '
        Me.RB_DisplayNewSheet.AutoSize = True
        Me.RB_DisplayNewSheet.Checked = True
        Me.RB_DisplayNewSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RB_DisplayNewSheet.Location = New System.Drawing.Point(29, 26)
        Me.RB_DisplayNewSheet.Margin = New System.Windows.Forms.Padding(4)
        Me.RB_DisplayNewSheet.Name = "RB_DisplayNewSheet"
        Me.RB_DisplayNewSheet.Size = New System.Drawing.Size(237, 21)
        Me.RB_DisplayNewSheet.TabIndex = 0
        Me.RB_DisplayNewSheet.TabStop = True
        Me.RB_DisplayNewSheet.Text = "Display Only New Sheet Records"
        Me.RB_DisplayNewSheet.UseVisualStyleBackColor = True
        Me.RB_DisplayNewSheet.Visible = False
        '
        'DGV_Extract
        '
        Me.DGV_Extract.AllowUserToAddRows = False
        Me.DGV_Extract.AllowUserToDeleteRows = False
        Me.DGV_Extract.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.DGV_Extract.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Extract.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Worksheet_Name, Me.Cell_Address, Me.Previous_Value, Me.Latest_Value})
        Me.DGV_Extract.Location = New System.Drawing.Point(1365, 447)
        Me.DGV_Extract.Margin = New System.Windows.Forms.Padding(4)
        Me.DGV_Extract.Name = "DGV_Extract"
        Me.DGV_Extract.ReadOnly = True
        Me.DGV_Extract.Size = New System.Drawing.Size(28, 33)
        Me.DGV_Extract.TabIndex = 34
        Me.DGV_Extract.Visible = False
        '
        'Worksheet_Name
        '
        Me.Worksheet_Name.HeaderText = "Worksheet Name"
        Me.Worksheet_Name.Name = "Worksheet_Name"
        Me.Worksheet_Name.ReadOnly = True
        '
        'Cell_Address
        '
        Me.Cell_Address.HeaderText = "Cell Address"
        Me.Cell_Address.Name = "Cell_Address"
        Me.Cell_Address.ReadOnly = True
        '
        'Previous_Value
        '
        Me.Previous_Value.HeaderText = "Old Value"
        Me.Previous_Value.Name = "Previous_Value"
        Me.Previous_Value.ReadOnly = True
        '
        'Latest_Value
        '
        Me.Latest_Value.HeaderText = "New Value"
        Me.Latest_Value.Name = "Latest_Value"
        Me.Latest_Value.ReadOnly = True
        '
        'Panel_NotChanged
        '
        Me.Panel_NotChanged.Controls.Add(Me.Panel6)
        Me.Panel_NotChanged.Controls.Add(Me.Radio1)
        Me.Panel_NotChanged.Controls.Add(Me.Radio2)
        Me.Panel_NotChanged.Controls.Add(Me.Radio3)
        Me.Panel_NotChanged.Controls.Add(Me.Radio4)
        Me.Panel_NotChanged.Controls.Add(Me.Panel8)
        Me.Panel_NotChanged.Controls.Add(Me.Panel7)
        Me.Panel_NotChanged.Controls.Add(Me.Panel5)
        Me.Panel_NotChanged.Location = New System.Drawing.Point(1232, 361)
        Me.Panel_NotChanged.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel_NotChanged.Name = "Panel_NotChanged"
        Me.Panel_NotChanged.Size = New System.Drawing.Size(161, 55)
        Me.Panel_NotChanged.TabIndex = 33
        Me.Panel_NotChanged.Visible = False
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Cyan
        Me.Panel6.Location = New System.Drawing.Point(115, 28)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(24, 17)
        Me.Panel6.TabIndex = 26
        '
        'Radio1
        '
        Me.Radio1.AutoSize = True
        Me.Radio1.Checked = True
        Me.Radio1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Radio1.Location = New System.Drawing.Point(28, 9)
        Me.Radio1.Margin = New System.Windows.Forms.Padding(4)
        Me.Radio1.Name = "Radio1"
        Me.Radio1.Size = New System.Drawing.Size(17, 16)
        Me.Radio1.TabIndex = 17
        Me.Radio1.TabStop = True
        Me.Radio1.UseVisualStyleBackColor = True
        '
        'Radio2
        '
        Me.Radio2.AutoSize = True
        Me.Radio2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Radio2.Location = New System.Drawing.Point(75, 9)
        Me.Radio2.Margin = New System.Windows.Forms.Padding(4)
        Me.Radio2.Name = "Radio2"
        Me.Radio2.Size = New System.Drawing.Size(17, 16)
        Me.Radio2.TabIndex = 18
        Me.Radio2.UseVisualStyleBackColor = True
        '
        'Radio3
        '
        Me.Radio3.AutoSize = True
        Me.Radio3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Radio3.Location = New System.Drawing.Point(119, 9)
        Me.Radio3.Margin = New System.Windows.Forms.Padding(4)
        Me.Radio3.Name = "Radio3"
        Me.Radio3.Size = New System.Drawing.Size(17, 16)
        Me.Radio3.TabIndex = 19
        Me.Radio3.UseVisualStyleBackColor = True
        '
        'Radio4
        '
        Me.Radio4.AutoSize = True
        Me.Radio4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Radio4.Location = New System.Drawing.Point(168, 9)
        Me.Radio4.Margin = New System.Windows.Forms.Padding(4)
        Me.Radio4.Name = "Radio4"
        Me.Radio4.Size = New System.Drawing.Size(17, 16)
        Me.Radio4.TabIndex = 20
        Me.Radio4.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.Magenta
        Me.Panel8.Location = New System.Drawing.Point(24, 28)
        Me.Panel8.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(24, 17)
        Me.Panel8.TabIndex = 23
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Panel7.Location = New System.Drawing.Point(71, 28)
        Me.Panel7.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(24, 17)
        Me.Panel7.TabIndex = 25
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Panel5.Location = New System.Drawing.Point(165, 28)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(24, 17)
        Me.Panel5.TabIndex = 24
        '
        'Panel_Changed
        '
        Me.Panel_Changed.Controls.Add(Me.RadioRed)
        Me.Panel_Changed.Controls.Add(Me.RadioGreen)
        Me.Panel_Changed.Controls.Add(Me.RadioBlue)
        Me.Panel_Changed.Controls.Add(Me.RadioYellow)
        Me.Panel_Changed.Controls.Add(Me.Panel1)
        Me.Panel_Changed.Controls.Add(Me.Panel2)
        Me.Panel_Changed.Controls.Add(Me.Panel3)
        Me.Panel_Changed.Controls.Add(Me.Panel4)
        Me.Panel_Changed.Location = New System.Drawing.Point(1232, 274)
        Me.Panel_Changed.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel_Changed.Name = "Panel_Changed"
        Me.Panel_Changed.Size = New System.Drawing.Size(161, 53)
        Me.Panel_Changed.TabIndex = 32
        Me.Panel_Changed.Visible = False
        '
        'RadioRed
        '
        Me.RadioRed.AutoSize = True
        Me.RadioRed.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioRed.Location = New System.Drawing.Point(167, 6)
        Me.RadioRed.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioRed.Name = "RadioRed"
        Me.RadioRed.Size = New System.Drawing.Size(17, 16)
        Me.RadioRed.TabIndex = 16
        Me.RadioRed.UseVisualStyleBackColor = True
        '
        'RadioGreen
        '
        Me.RadioGreen.AutoSize = True
        Me.RadioGreen.Checked = True
        Me.RadioGreen.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioGreen.Location = New System.Drawing.Point(27, 5)
        Me.RadioGreen.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioGreen.Name = "RadioGreen"
        Me.RadioGreen.Size = New System.Drawing.Size(17, 16)
        Me.RadioGreen.TabIndex = 13
        Me.RadioGreen.TabStop = True
        Me.RadioGreen.UseVisualStyleBackColor = True
        '
        'RadioBlue
        '
        Me.RadioBlue.AutoSize = True
        Me.RadioBlue.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioBlue.Location = New System.Drawing.Point(73, 6)
        Me.RadioBlue.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioBlue.Name = "RadioBlue"
        Me.RadioBlue.Size = New System.Drawing.Size(17, 16)
        Me.RadioBlue.TabIndex = 14
        Me.RadioBlue.UseVisualStyleBackColor = True
        '
        'RadioYellow
        '
        Me.RadioYellow.AutoSize = True
        Me.RadioYellow.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioYellow.Location = New System.Drawing.Point(117, 6)
        Me.RadioYellow.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioYellow.Name = "RadioYellow"
        Me.RadioYellow.Size = New System.Drawing.Size(17, 16)
        Me.RadioYellow.TabIndex = 15
        Me.RadioYellow.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Lime
        Me.Panel1.Location = New System.Drawing.Point(23, 27)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(24, 17)
        Me.Panel1.TabIndex = 21
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.Panel2.Location = New System.Drawing.Point(68, 27)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(24, 17)
        Me.Panel2.TabIndex = 22
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Panel3.Location = New System.Drawing.Point(113, 27)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(24, 17)
        Me.Panel3.TabIndex = 22
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Red
        Me.Panel4.Location = New System.Drawing.Point(164, 27)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(24, 17)
        Me.Panel4.TabIndex = 22
        '
        'Chk_AddComments
        '
        Me.Chk_AddComments.AutoSize = True
        Me.Chk_AddComments.Checked = True
        Me.Chk_AddComments.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_AddComments.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_AddComments.Location = New System.Drawing.Point(757, 436)
        Me.Chk_AddComments.Margin = New System.Windows.Forms.Padding(4)
        Me.Chk_AddComments.Name = "Chk_AddComments"
        Me.Chk_AddComments.Size = New System.Drawing.Size(465, 21)
        Me.Chk_AddComments.TabIndex = 30
        Me.Chk_AddComments.Text = "Display comments to cells that have changed showing previous value"
        Me.Chk_AddComments.UseVisualStyleBackColor = True
        Me.Chk_AddComments.Visible = False
        '
        'GrpBox_WorkbookOptions
        '
        Me.GrpBox_WorkbookOptions.Controls.Add(Me.TextFilePath)
        Me.GrpBox_WorkbookOptions.Controls.Add(Me.BrowseBtn)
        Me.GrpBox_WorkbookOptions.Controls.Add(Me.RadioLocation)
        Me.GrpBox_WorkbookOptions.Controls.Add(Me.RadioExcel)
        Me.GrpBox_WorkbookOptions.Location = New System.Drawing.Point(757, 76)
        Me.GrpBox_WorkbookOptions.Margin = New System.Windows.Forms.Padding(4)
        Me.GrpBox_WorkbookOptions.Name = "GrpBox_WorkbookOptions"
        Me.GrpBox_WorkbookOptions.Padding = New System.Windows.Forms.Padding(4)
        Me.GrpBox_WorkbookOptions.Size = New System.Drawing.Size(660, 97)
        Me.GrpBox_WorkbookOptions.TabIndex = 29
        Me.GrpBox_WorkbookOptions.TabStop = False
        Me.GrpBox_WorkbookOptions.Text = "Secondary Workbook Options"
        '
        'TextFilePath
        '
        Me.TextFilePath.Enabled = False
        Me.TextFilePath.Location = New System.Drawing.Point(29, 55)
        Me.TextFilePath.Margin = New System.Windows.Forms.Padding(4)
        Me.TextFilePath.Name = "TextFilePath"
        Me.TextFilePath.Size = New System.Drawing.Size(491, 22)
        Me.TextFilePath.TabIndex = 3
        '
        'RadioLocation
        '
        Me.RadioLocation.AutoSize = True
        Me.RadioLocation.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioLocation.Location = New System.Drawing.Point(296, 25)
        Me.RadioLocation.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioLocation.Name = "RadioLocation"
        Me.RadioLocation.Size = New System.Drawing.Size(156, 21)
        Me.RadioLocation.TabIndex = 1
        Me.RadioLocation.Text = "From Drive Location"
        Me.RadioLocation.UseVisualStyleBackColor = True
        Me.RadioLocation.Visible = False
        '
        'RadioExcel
        '
        Me.RadioExcel.AutoSize = True
        Me.RadioExcel.Checked = True
        Me.RadioExcel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioExcel.Location = New System.Drawing.Point(72, 25)
        Me.RadioExcel.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioExcel.Name = "RadioExcel"
        Me.RadioExcel.Size = New System.Drawing.Size(175, 21)
        Me.RadioExcel.TabIndex = 0
        Me.RadioExcel.TabStop = True
        Me.RadioExcel.Text = "From Open Workbooks"
        Me.RadioExcel.UseVisualStyleBackColor = True
        '
        'tabCtrlDataSequence
        '
        Me.tabCtrlDataSequence.Controls.Add(Me.IdentifyChanges)
        Me.tabCtrlDataSequence.DisplayStyle = CType(5, System.Windows.Forms.TabStyle)
        Me.tabCtrlDataSequence.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlDataSequence.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlDataSequence.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabCtrlDataSequence.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabCtrlDataSequence.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabCtrlDataSequence.DisplayStyleProvider.FocusTrack = False
        Me.tabCtrlDataSequence.DisplayStyleProvider.HotTrack = True
        Me.tabCtrlDataSequence.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabCtrlDataSequence.DisplayStyleProvider.Opacity = 1.0!
        Me.tabCtrlDataSequence.DisplayStyleProvider.Overlap = 16
        Me.tabCtrlDataSequence.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabCtrlDataSequence.DisplayStyleProvider.Radius = 20
        Me.tabCtrlDataSequence.DisplayStyleProvider.ShowTabCloser = False
        Me.tabCtrlDataSequence.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabCtrlDataSequence.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlDataSequence.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabCtrlDataSequence.HotTrack = True
        Me.tabCtrlDataSequence.Location = New System.Drawing.Point(3, 4)
        Me.tabCtrlDataSequence.Margin = New System.Windows.Forms.Padding(4)
        Me.tabCtrlDataSequence.Name = "tabCtrlDataSequence"
        Me.tabCtrlDataSequence.SelectedIndex = 0
        Me.tabCtrlDataSequence.Size = New System.Drawing.Size(733, 540)
        Me.tabCtrlDataSequence.TabIndex = 16
        '
        'DGV_AddedRows
        '
        Me.DGV_AddedRows.AllowUserToAddRows = False
        Me.DGV_AddedRows.AllowUserToDeleteRows = False
        Me.DGV_AddedRows.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_AddedRows.Location = New System.Drawing.Point(1351, 498)
        Me.DGV_AddedRows.Margin = New System.Windows.Forms.Padding(4)
        Me.DGV_AddedRows.Name = "DGV_AddedRows"
        Me.DGV_AddedRows.ReadOnly = True
        Me.DGV_AddedRows.Size = New System.Drawing.Size(45, 28)
        Me.DGV_AddedRows.TabIndex = 36
        Me.DGV_AddedRows.Visible = False
        '
        'DGV_DeletedRows
        '
        Me.DGV_DeletedRows.AllowUserToAddRows = False
        Me.DGV_DeletedRows.AllowUserToDeleteRows = False
        Me.DGV_DeletedRows.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_DeletedRows.Location = New System.Drawing.Point(1349, 546)
        Me.DGV_DeletedRows.Margin = New System.Windows.Forms.Padding(4)
        Me.DGV_DeletedRows.Name = "DGV_DeletedRows"
        Me.DGV_DeletedRows.ReadOnly = True
        Me.DGV_DeletedRows.Size = New System.Drawing.Size(45, 28)
        Me.DGV_DeletedRows.TabIndex = 37
        Me.DGV_DeletedRows.Visible = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Worksheet_Name"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Cell_Address"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Previous_Value"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Latest_Value"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(111, 546)
        Me.Btn_QuickTip.Margin = New System.Windows.Forms.Padding(4)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(100, 43)
        Me.Btn_QuickTip.TabIndex = 38
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_CompareSheets_Changes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(739, 597)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DGV_DeletedRows)
        Me.Controls.Add(Me.DGV_AddedRows)
        Me.Controls.Add(Me.DGV_Extract)
        Me.Controls.Add(Me.Chk_AddComments)
        Me.Controls.Add(Me.GrpBox_IdentifyOptions)
        Me.Controls.Add(Me.Chk_ChangedHighlight)
        Me.Controls.Add(Me.Chk_UnChangedHighlight)
        Me.Controls.Add(Me.Panel_NotChanged)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.Panel_Changed)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.tabCtrlDataSequence)
        Me.Controls.Add(Me.GrpBox_WorkbookOptions)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_CompareSheets_Changes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Compare Sheets "
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.IdentifyChanges.ResumeLayout(False)
        Me.GrpBox_Title.ResumeLayout(False)
        Me.GrpBox_Title.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GrpBox_IdentifyOptions.ResumeLayout(False)
        Me.GrpBox_IdentifyOptions.PerformLayout()
        CType(Me.DGV_Extract, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_NotChanged.ResumeLayout(False)
        Me.Panel_NotChanged.PerformLayout()
        Me.Panel_Changed.ResumeLayout(False)
        Me.Panel_Changed.PerformLayout()
        Me.GrpBox_WorkbookOptions.ResumeLayout(False)
        Me.GrpBox_WorkbookOptions.PerformLayout()
        Me.tabCtrlDataSequence.ResumeLayout(False)
        CType(Me.DGV_AddedRows, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_DeletedRows, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
