Partial Class Frm_CombineWorkbooks
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_CombineWorkbooks))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_select_All = New System.Windows.Forms.CheckBox()
        Me.cboAppendSecondaryFile = New System.Windows.Forms.ComboBox()
        Me.lstSelFlds = New System.Windows.Forms.ListBox()
        Me.ChkLB_AppendFiles = New System.Windows.Forms.CheckedListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lstRelationAppendFiles = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Btn_Add = New System.Windows.Forms.Button()
        Me.Txt_SelectedPath = New System.Windows.Forms.TextBox()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_SelectWorksheets = New System.Windows.Forms.CheckedListBox()
        Me.Chk_IndexSheet = New System.Windows.Forms.CheckBox()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Chk_WB_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Chk_SelectWorkbook = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Rb_MultipleWorkbook = New System.Windows.Forms.RadioButton()
        Me.Rb_ActiveWorkbook = New System.Windows.Forms.RadioButton()
        Me.Grp_Existing = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Txt_ExistingLocation = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_FileName = New System.Windows.Forms.TextBox()
        Me.Btn_Selectpath = New System.Windows.Forms.Button()
        Me.Chk_AppendFiles = New System.Windows.Forms.CheckBox()
        Me.Chk_Consolidate = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Grp_SelectWorkSheetOptions = New System.Windows.Forms.GroupBox()
        Me.Rb_SelectedWorkSheets = New System.Windows.Forms.RadioButton()
        Me.Rb_AllWorkSheets = New System.Windows.Forms.RadioButton()
        Me.Grp_ForAllWorkSheets = New System.Windows.Forms.GroupBox()
        Me.Chk_HarmoniseWorkSheetName = New System.Windows.Forms.CheckBox()
        Me.Txt_IgnoreNoOfRows = New System.Windows.Forms.TextBox()
        Me.Chk_IgnoreNoOfRows = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Grp_Existing.SuspendLayout()
        Me.Grp_SelectWorkSheetOptions.SuspendLayout()
        Me.Grp_ForAllWorkSheets.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_select_All)
        Me.GroupBox1.Controls.Add(Me.cboAppendSecondaryFile)
        Me.GroupBox1.Controls.Add(Me.lstSelFlds)
        Me.GroupBox1.Controls.Add(Me.ChkLB_AppendFiles)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lstRelationAppendFiles)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Btn_Add)
        Me.GroupBox1.Controls.Add(Me.Txt_SelectedPath)
        Me.GroupBox1.Controls.Add(Me.Chk_SelectAll)
        Me.GroupBox1.Controls.Add(Me.Chk_SelectWorksheets)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 214)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(420, 166)
        Me.GroupBox1.TabIndex = 56
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Worksheets :"
        '
        'Chk_select_All
        '
        Me.Chk_select_All.AutoSize = True
        Me.Chk_select_All.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_select_All.Location = New System.Drawing.Point(8, 53)
        Me.Chk_select_All.Name = "Chk_select_All"
        Me.Chk_select_All.Size = New System.Drawing.Size(70, 17)
        Me.Chk_select_All.TabIndex = 71
        Me.Chk_select_All.Text = "Select All"
        Me.Chk_select_All.UseVisualStyleBackColor = True
        Me.Chk_select_All.Visible = False
        '
        'cboAppendSecondaryFile
        '
        Me.cboAppendSecondaryFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAppendSecondaryFile.FormattingEnabled = True
        Me.cboAppendSecondaryFile.Location = New System.Drawing.Point(35, 108)
        Me.cboAppendSecondaryFile.Name = "cboAppendSecondaryFile"
        Me.cboAppendSecondaryFile.Size = New System.Drawing.Size(24, 21)
        Me.cboAppendSecondaryFile.TabIndex = 70
        Me.cboAppendSecondaryFile.Visible = False
        '
        'lstSelFlds
        '
        Me.lstSelFlds.FormattingEnabled = True
        Me.lstSelFlds.Location = New System.Drawing.Point(8, 108)
        Me.lstSelFlds.Name = "lstSelFlds"
        Me.lstSelFlds.Size = New System.Drawing.Size(22, 17)
        Me.lstSelFlds.TabIndex = 69
        Me.lstSelFlds.Visible = False
        '
        'ChkLB_AppendFiles
        '
        Me.ChkLB_AppendFiles.CheckOnClick = True
        Me.ChkLB_AppendFiles.FormattingEnabled = True
        Me.ChkLB_AppendFiles.Location = New System.Drawing.Point(8, 76)
        Me.ChkLB_AppendFiles.Name = "ChkLB_AppendFiles"
        Me.ChkLB_AppendFiles.Size = New System.Drawing.Size(22, 19)
        Me.ChkLB_AppendFiles.TabIndex = 68
        Me.ChkLB_AppendFiles.ThreeDCheckBoxes = True
        Me.ChkLB_AppendFiles.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(18, 135)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 60
        Me.Label4.Text = "STEP 4:"
        '
        'lstRelationAppendFiles
        '
        Me.lstRelationAppendFiles.Enabled = False
        Me.lstRelationAppendFiles.FormattingEnabled = True
        Me.lstRelationAppendFiles.Location = New System.Drawing.Point(37, 76)
        Me.lstRelationAppendFiles.Name = "lstRelationAppendFiles"
        Me.lstRelationAppendFiles.Size = New System.Drawing.Size(22, 17)
        Me.lstRelationAppendFiles.TabIndex = 67
        Me.lstRelationAppendFiles.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(18, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 59
        Me.Label2.Text = "STEP 3:"
        '
        'Btn_Add
        '
        Me.Btn_Add.Location = New System.Drawing.Point(83, 135)
        Me.Btn_Add.Name = "Btn_Add"
        Me.Btn_Add.Size = New System.Drawing.Size(60, 23)
        Me.Btn_Add.TabIndex = 58
        Me.Btn_Add.Text = "Add"
        Me.Btn_Add.UseVisualStyleBackColor = True
        Me.Btn_Add.Visible = False
        '
        'Txt_SelectedPath
        '
        Me.Txt_SelectedPath.Location = New System.Drawing.Point(367, 105)
        Me.Txt_SelectedPath.Name = "Txt_SelectedPath"
        Me.Txt_SelectedPath.Size = New System.Drawing.Size(45, 20)
        Me.Txt_SelectedPath.TabIndex = 1
        Me.Txt_SelectedPath.Visible = False
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(283, 136)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 3
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_SelectWorksheets
        '
        Me.Chk_SelectWorksheets.CheckOnClick = True
        Me.Chk_SelectWorksheets.FormattingEnabled = True
        Me.Chk_SelectWorksheets.Location = New System.Drawing.Point(84, 22)
        Me.Chk_SelectWorksheets.Name = "Chk_SelectWorksheets"
        Me.Chk_SelectWorksheets.Size = New System.Drawing.Size(268, 109)
        Me.Chk_SelectWorksheets.TabIndex = 2
        '
        'Chk_IndexSheet
        '
        Me.Chk_IndexSheet.AutoSize = True
        Me.Chk_IndexSheet.Checked = True
        Me.Chk_IndexSheet.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_IndexSheet.Location = New System.Drawing.Point(80, 386)
        Me.Chk_IndexSheet.Name = "Chk_IndexSheet"
        Me.Chk_IndexSheet.Size = New System.Drawing.Size(83, 17)
        Me.Chk_IndexSheet.TabIndex = 4
        Me.Chk_IndexSheet.Text = "Index Sheet"
        Me.Chk_IndexSheet.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(9, 474)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(65, 25)
        Me.Btn_Help.TabIndex = 60
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(80, 474)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(65, 25)
        Me.Btn_QuickTip.TabIndex = 59
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(293, 474)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(65, 25)
        Me.Btn_OK.TabIndex = 58
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(364, 474)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(65, 25)
        Me.Btn_Cancel.TabIndex = 57
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Chk_WB_SelectAll)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Chk_SelectWorkbook)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 49)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(420, 123)
        Me.GroupBox2.TabIndex = 61
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Workbooks :"
        '
        'Chk_WB_SelectAll
        '
        Me.Chk_WB_SelectAll.AutoSize = True
        Me.Chk_WB_SelectAll.Location = New System.Drawing.Point(84, 101)
        Me.Chk_WB_SelectAll.Name = "Chk_WB_SelectAll"
        Me.Chk_WB_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_WB_SelectAll.TabIndex = 59
        Me.Chk_WB_SelectAll.Text = "Select All"
        Me.Chk_WB_SelectAll.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(18, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 58
        Me.Label1.Text = "STEP 2:"
        '
        'Chk_SelectWorkbook
        '
        Me.Chk_SelectWorkbook.CheckOnClick = True
        Me.Chk_SelectWorkbook.FormattingEnabled = True
        Me.Chk_SelectWorkbook.Location = New System.Drawing.Point(84, 19)
        Me.Chk_SelectWorkbook.Name = "Chk_SelectWorkbook"
        Me.Chk_SelectWorkbook.Size = New System.Drawing.Size(268, 79)
        Me.Chk_SelectWorkbook.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Rb_MultipleWorkbook)
        Me.GroupBox3.Controls.Add(Me.Rb_ActiveWorkbook)
        Me.GroupBox3.Location = New System.Drawing.Point(9, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(420, 40)
        Me.GroupBox3.TabIndex = 62
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Select Option :"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(18, 17)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 13)
        Me.Label12.TabIndex = 57
        Me.Label12.Text = "STEP 1:"
        '
        'Rb_MultipleWorkbook
        '
        Me.Rb_MultipleWorkbook.AutoSize = True
        Me.Rb_MultipleWorkbook.Location = New System.Drawing.Point(255, 17)
        Me.Rb_MultipleWorkbook.Name = "Rb_MultipleWorkbook"
        Me.Rb_MultipleWorkbook.Size = New System.Drawing.Size(114, 17)
        Me.Rb_MultipleWorkbook.TabIndex = 1
        Me.Rb_MultipleWorkbook.Text = "Multiple Workbook"
        Me.Rb_MultipleWorkbook.UseVisualStyleBackColor = True
        '
        'Rb_ActiveWorkbook
        '
        Me.Rb_ActiveWorkbook.AutoSize = True
        Me.Rb_ActiveWorkbook.Checked = True
        Me.Rb_ActiveWorkbook.Location = New System.Drawing.Point(84, 17)
        Me.Rb_ActiveWorkbook.Name = "Rb_ActiveWorkbook"
        Me.Rb_ActiveWorkbook.Size = New System.Drawing.Size(108, 17)
        Me.Rb_ActiveWorkbook.TabIndex = 0
        Me.Rb_ActiveWorkbook.TabStop = True
        Me.Rb_ActiveWorkbook.Text = "Active Workbook"
        Me.Rb_ActiveWorkbook.UseVisualStyleBackColor = True
        '
        'Grp_Existing
        '
        Me.Grp_Existing.Controls.Add(Me.Label5)
        Me.Grp_Existing.Controls.Add(Me.Txt_ExistingLocation)
        Me.Grp_Existing.Controls.Add(Me.Label3)
        Me.Grp_Existing.Controls.Add(Me.Txt_FileName)
        Me.Grp_Existing.Controls.Add(Me.Btn_Selectpath)
        Me.Grp_Existing.Location = New System.Drawing.Point(9, 401)
        Me.Grp_Existing.Name = "Grp_Existing"
        Me.Grp_Existing.Size = New System.Drawing.Size(420, 70)
        Me.Grp_Existing.TabIndex = 63
        Me.Grp_Existing.TabStop = False
        Me.Grp_Existing.Text = "Save As :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(4, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 61
        Me.Label5.Text = "STEP 4:"
        '
        'Txt_ExistingLocation
        '
        Me.Txt_ExistingLocation.Location = New System.Drawing.Point(54, 16)
        Me.Txt_ExistingLocation.Name = "Txt_ExistingLocation"
        Me.Txt_ExistingLocation.Size = New System.Drawing.Size(284, 20)
        Me.Txt_ExistingLocation.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(51, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Workbook Name :"
        '
        'Txt_FileName
        '
        Me.Txt_FileName.Location = New System.Drawing.Point(149, 42)
        Me.Txt_FileName.Name = "Txt_FileName"
        Me.Txt_FileName.Size = New System.Drawing.Size(263, 20)
        Me.Txt_FileName.TabIndex = 2
        '
        'Btn_Selectpath
        '
        Me.Btn_Selectpath.Location = New System.Drawing.Point(343, 15)
        Me.Btn_Selectpath.Name = "Btn_Selectpath"
        Me.Btn_Selectpath.Size = New System.Drawing.Size(70, 23)
        Me.Btn_Selectpath.TabIndex = 1
        Me.Btn_Selectpath.Text = "Select Path"
        Me.Btn_Selectpath.UseVisualStyleBackColor = True
        '
        'Chk_AppendFiles
        '
        Me.Chk_AppendFiles.AutoSize = True
        Me.Chk_AppendFiles.Location = New System.Drawing.Point(177, 385)
        Me.Chk_AppendFiles.Name = "Chk_AppendFiles"
        Me.Chk_AppendFiles.Size = New System.Drawing.Size(82, 17)
        Me.Chk_AppendFiles.TabIndex = 64
        Me.Chk_AppendFiles.Text = "Append File"
        Me.Chk_AppendFiles.UseVisualStyleBackColor = True
        '
        'Chk_Consolidate
        '
        Me.Chk_Consolidate.AutoSize = True
        Me.Chk_Consolidate.Location = New System.Drawing.Point(273, 385)
        Me.Chk_Consolidate.Name = "Chk_Consolidate"
        Me.Chk_Consolidate.Size = New System.Drawing.Size(81, 17)
        Me.Chk_Consolidate.TabIndex = 65
        Me.Chk_Consolidate.Text = "Consolidate"
        Me.Chk_Consolidate.UseVisualStyleBackColor = True
        Me.Chk_Consolidate.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(364, 386)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 13)
        Me.Label6.TabIndex = 66
        Me.Label6.Text = "(Customise)"
        '
        'Grp_SelectWorkSheetOptions
        '
        Me.Grp_SelectWorkSheetOptions.Controls.Add(Me.Rb_SelectedWorkSheets)
        Me.Grp_SelectWorkSheetOptions.Controls.Add(Me.Rb_AllWorkSheets)
        Me.Grp_SelectWorkSheetOptions.Location = New System.Drawing.Point(9, 177)
        Me.Grp_SelectWorkSheetOptions.Name = "Grp_SelectWorkSheetOptions"
        Me.Grp_SelectWorkSheetOptions.Size = New System.Drawing.Size(420, 30)
        Me.Grp_SelectWorkSheetOptions.TabIndex = 67
        Me.Grp_SelectWorkSheetOptions.TabStop = False
        Me.Grp_SelectWorkSheetOptions.Text = "Select Option :"
        '
        'Rb_SelectedWorkSheets
        '
        Me.Rb_SelectedWorkSheets.AutoSize = True
        Me.Rb_SelectedWorkSheets.Checked = True
        Me.Rb_SelectedWorkSheets.Location = New System.Drawing.Point(84, 9)
        Me.Rb_SelectedWorkSheets.Name = "Rb_SelectedWorkSheets"
        Me.Rb_SelectedWorkSheets.Size = New System.Drawing.Size(127, 17)
        Me.Rb_SelectedWorkSheets.TabIndex = 1
        Me.Rb_SelectedWorkSheets.TabStop = True
        Me.Rb_SelectedWorkSheets.Text = "Selected Worksheets"
        Me.Rb_SelectedWorkSheets.UseVisualStyleBackColor = True
        '
        'Rb_AllWorkSheets
        '
        Me.Rb_AllWorkSheets.AutoSize = True
        Me.Rb_AllWorkSheets.Location = New System.Drawing.Point(256, 9)
        Me.Rb_AllWorkSheets.Name = "Rb_AllWorkSheets"
        Me.Rb_AllWorkSheets.Size = New System.Drawing.Size(96, 17)
        Me.Rb_AllWorkSheets.TabIndex = 0
        Me.Rb_AllWorkSheets.Text = "All Worksheets"
        Me.Rb_AllWorkSheets.UseVisualStyleBackColor = True
        '
        'Grp_ForAllWorkSheets
        '
        Me.Grp_ForAllWorkSheets.Controls.Add(Me.Chk_HarmoniseWorkSheetName)
        Me.Grp_ForAllWorkSheets.Controls.Add(Me.Txt_IgnoreNoOfRows)
        Me.Grp_ForAllWorkSheets.Controls.Add(Me.Chk_IgnoreNoOfRows)
        Me.Grp_ForAllWorkSheets.Location = New System.Drawing.Point(9, 213)
        Me.Grp_ForAllWorkSheets.Name = "Grp_ForAllWorkSheets"
        Me.Grp_ForAllWorkSheets.Size = New System.Drawing.Size(420, 166)
        Me.Grp_ForAllWorkSheets.TabIndex = 68
        Me.Grp_ForAllWorkSheets.TabStop = False
        Me.Grp_ForAllWorkSheets.Text = "Select Option :"
        '
        'Chk_HarmoniseWorkSheetName
        '
        Me.Chk_HarmoniseWorkSheetName.AutoSize = True
        Me.Chk_HarmoniseWorkSheetName.Location = New System.Drawing.Point(56, 76)
        Me.Chk_HarmoniseWorkSheetName.Name = "Chk_HarmoniseWorkSheetName"
        Me.Chk_HarmoniseWorkSheetName.Size = New System.Drawing.Size(241, 17)
        Me.Chk_HarmoniseWorkSheetName.TabIndex = 68
        Me.Chk_HarmoniseWorkSheetName.Text = "Remove Special Characters from Worksheets"
        Me.Chk_HarmoniseWorkSheetName.UseVisualStyleBackColor = True
        '
        'Txt_IgnoreNoOfRows
        '
        Me.Txt_IgnoreNoOfRows.Enabled = False
        Me.Txt_IgnoreNoOfRows.Location = New System.Drawing.Point(204, 32)
        Me.Txt_IgnoreNoOfRows.Name = "Txt_IgnoreNoOfRows"
        Me.Txt_IgnoreNoOfRows.Size = New System.Drawing.Size(47, 20)
        Me.Txt_IgnoreNoOfRows.TabIndex = 67
        '
        'Chk_IgnoreNoOfRows
        '
        Me.Chk_IgnoreNoOfRows.AutoSize = True
        Me.Chk_IgnoreNoOfRows.Location = New System.Drawing.Point(56, 32)
        Me.Chk_IgnoreNoOfRows.Name = "Chk_IgnoreNoOfRows"
        Me.Chk_IgnoreNoOfRows.Size = New System.Drawing.Size(130, 17)
        Me.Chk_IgnoreNoOfRows.TabIndex = 66
        Me.Chk_IgnoreNoOfRows.Text = "Remove No. Of Rows"
        Me.Chk_IgnoreNoOfRows.UseVisualStyleBackColor = True
        '
        'Frm_CombineWorkbooks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(434, 501)
        Me.Controls.Add(Me.Grp_SelectWorkSheetOptions)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Chk_Consolidate)
        Me.Controls.Add(Me.Chk_AppendFiles)
        Me.Controls.Add(Me.Grp_Existing)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Chk_IndexSheet)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Grp_ForAllWorkSheets)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_CombineWorkbooks"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Combine Workbooks"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Grp_Existing.ResumeLayout(False)
        Me.Grp_Existing.PerformLayout()
        Me.Grp_SelectWorkSheetOptions.ResumeLayout(False)
        Me.Grp_SelectWorkSheetOptions.PerformLayout()
        Me.Grp_ForAllWorkSheets.ResumeLayout(False)
        Me.Grp_ForAllWorkSheets.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_SelectedPath As System.Windows.Forms.TextBox
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SelectWorksheets As System.Windows.Forms.CheckedListBox
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
End Class
