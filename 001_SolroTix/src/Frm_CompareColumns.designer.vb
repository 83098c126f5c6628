Partial Class Frm_CompareColumns
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_CompareColumns))
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Tab_Main = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.GrpBoxCompareFiles = New System.Windows.Forms.GroupBox()
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Lbl_GrpFldToCompare = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Cbo_PrimaryFld = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblSecondaryFields = New System.Windows.Forms.Label()
        Me.Cbo_SecondaryFld = New System.Windows.Forms.ComboBox()
        Me.Chk_IndexSheet = New System.Windows.Forms.CheckBox()
        Me.Grb_SelectLocation = New System.Windows.Forms.GroupBox()
        Me.Btn_SelectPath = New System.Windows.Forms.Button()
        Me.Txt_ExistingLocation = New System.Windows.Forms.TextBox()
        Me.Txt_TempName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Rb_NewWorkbook = New System.Windows.Forms.RadioButton()
        Me.Rb_ExistingWorkbook = New System.Windows.Forms.RadioButton()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Chk_Avl_In_Primary = New System.Windows.Forms.CheckBox()
        Me.Chk_Avl_In_Secondary = New System.Windows.Forms.CheckBox()
        Me.Chk_Avl_In_Both = New System.Windows.Forms.CheckBox()
        Me.Chk_Unique_In_Both = New System.Windows.Forms.CheckBox()
        Me.Chk_Consolidate = New System.Windows.Forms.CheckBox()
        Me.Cbo_SelectWorksheet = New System.Windows.Forms.ComboBox()
        Me.lblPrimaryFile = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GrpBoxSelectMatchingFields = New System.Windows.Forms.GroupBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.lstDifferenceFlds = New System.Windows.Forms.ListBox()
        Me.Btn_Difference = New System.Windows.Forms.Button()
        Me.Lbl_Sec_TotFld = New System.Windows.Forms.Label()
        Me.Lbl_PriTotFld = New System.Windows.Forms.Label()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.lbl_SelDiffFld = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Tab_Main.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GrpBoxCompareFiles.SuspendLayout()
        Me.Grp_ResultOption.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Grb_SelectLocation.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GrpBoxSelectMatchingFields.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Location = New System.Drawing.Point(381, 439)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 25)
        Me.Btn_Cancel.TabIndex = 31
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(6, 439)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 25)
        Me.Btn_Help.TabIndex = 32
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(303, 439)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(75, 25)
        Me.Btn_OK.TabIndex = 30
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Tab_Main
        '
        Me.Tab_Main.Controls.Add(Me.Input)
        Me.Tab_Main.Controls.Add(Me.TabPage3)
        Me.Tab_Main.Controls.Add(Me.TabPage1)
        Me.Tab_Main.Controls.Add(Me.TabPage2)
        Me.Tab_Main.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        '
        '
        '
        Me.Tab_Main.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.Tab_Main.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.Tab_Main.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.Tab_Main.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.Tab_Main.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.Tab_Main.DisplayStyleProvider.FocusTrack = False
        Me.Tab_Main.DisplayStyleProvider.HotTrack = True
        Me.Tab_Main.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Tab_Main.DisplayStyleProvider.Opacity = 1.0!
        Me.Tab_Main.DisplayStyleProvider.Overlap = 16
        Me.Tab_Main.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.Tab_Main.DisplayStyleProvider.Radius = 24
        Me.Tab_Main.DisplayStyleProvider.ShowTabCloser = False
        Me.Tab_Main.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.Tab_Main.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.Tab_Main.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.Tab_Main.HotTrack = True
        Me.Tab_Main.Location = New System.Drawing.Point(2, 2)
        Me.Tab_Main.Name = "Tab_Main"
        Me.Tab_Main.SelectedIndex = 0
        Me.Tab_Main.Size = New System.Drawing.Size(460, 431)
        Me.Tab_Main.TabIndex = 29
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlCompareInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GrpBoxCompareFiles)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(452, 400)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'GrpBoxCompareFiles
        '
        Me.GrpBoxCompareFiles.Controls.Add(Me.Grp_ResultOption)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Label5)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Label4)
        Me.GrpBoxCompareFiles.Controls.Add(Me.GroupBox2)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Chk_IndexSheet)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Grb_SelectLocation)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Chk_SelectAll)
        Me.GrpBoxCompareFiles.Controls.Add(Me.GroupBox1)
        Me.GrpBoxCompareFiles.Controls.Add(Me.Cbo_SelectWorksheet)
        Me.GrpBoxCompareFiles.Controls.Add(Me.lblPrimaryFile)
        Me.GrpBoxCompareFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxCompareFiles.Location = New System.Drawing.Point(3, 3)
        Me.GrpBoxCompareFiles.Name = "GrpBoxCompareFiles"
        Me.GrpBoxCompareFiles.Size = New System.Drawing.Size(446, 394)
        Me.GrpBoxCompareFiles.TabIndex = 0
        Me.GrpBoxCompareFiles.TabStop = False
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        Me.Grp_ResultOption.Location = New System.Drawing.Point(7, 262)
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.Size = New System.Drawing.Size(436, 31)
        Me.Grp_ResultOption.TabIndex = 49
        Me.Grp_ResultOption.TabStop = False
        '
        'Rb_ExcelSheet
        '
        Me.Rb_ExcelSheet.AutoSize = True
        Me.Rb_ExcelSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExcelSheet.Location = New System.Drawing.Point(191, 9)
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
        Me.Rb_ResultForm.Location = New System.Drawing.Point(48, 9)
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.Size = New System.Drawing.Size(81, 17)
        Me.Rb_ResultForm.TabIndex = 0
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.Text = "Result Form"
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(254, 240)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(181, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Available in Secondary" & Global.Microsoft.VisualBasic.ChrW(160) & "not in" & _
            " Primary"
        Me.Label5.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(195, 240)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(181, 13)
        Me.Label4.TabIndex = 40
        Me.Label4.Text = "Available in Primary not in Secondary"
        Me.Label4.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Lbl_GrpFldToCompare)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Cbo_PrimaryFld)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.lblSecondaryFields)
        Me.GroupBox2.Controls.Add(Me.Cbo_SecondaryFld)
        Me.GroupBox2.Location = New System.Drawing.Point(41, 44)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(399, 83)
        Me.GroupBox2.TabIndex = 39
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Columns to Compare :"
        '
        'Lbl_GrpFldToCompare
        '
        Me.Lbl_GrpFldToCompare.AutoSize = True
        Me.Lbl_GrpFldToCompare.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_GrpFldToCompare.Location = New System.Drawing.Point(84, 53)
        Me.Lbl_GrpFldToCompare.Name = "Lbl_GrpFldToCompare"
        Me.Lbl_GrpFldToCompare.Size = New System.Drawing.Size(64, 13)
        Me.Lbl_GrpFldToCompare.TabIndex = 22
        Me.Lbl_GrpFldToCompare.Text = "Secondary :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(24, 53)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 76
        Me.Label7.Text = "STEP 2:"
        '
        'Cbo_PrimaryFld
        '
        Me.Cbo_PrimaryFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_PrimaryFld.FormattingEnabled = True
        Me.Cbo_PrimaryFld.Location = New System.Drawing.Point(164, 23)
        Me.Cbo_PrimaryFld.Name = "Cbo_PrimaryFld"
        Me.Cbo_PrimaryFld.Size = New System.Drawing.Size(180, 21)
        Me.Cbo_PrimaryFld.TabIndex = 12
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(24, 23)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 75
        Me.Label8.Text = "STEP 1:"
        '
        'lblSecondaryFields
        '
        Me.lblSecondaryFields.AutoSize = True
        Me.lblSecondaryFields.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSecondaryFields.Location = New System.Drawing.Point(101, 23)
        Me.lblSecondaryFields.Name = "lblSecondaryFields"
        Me.lblSecondaryFields.Size = New System.Drawing.Size(47, 13)
        Me.lblSecondaryFields.TabIndex = 18
        Me.lblSecondaryFields.Text = "Primary :"
        '
        'Cbo_SecondaryFld
        '
        Me.Cbo_SecondaryFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SecondaryFld.FormattingEnabled = True
        Me.Cbo_SecondaryFld.Location = New System.Drawing.Point(164, 53)
        Me.Cbo_SecondaryFld.Name = "Cbo_SecondaryFld"
        Me.Cbo_SecondaryFld.Size = New System.Drawing.Size(180, 21)
        Me.Cbo_SecondaryFld.TabIndex = 23
        '
        'Chk_IndexSheet
        '
        Me.Chk_IndexSheet.AutoSize = True
        Me.Chk_IndexSheet.Checked = True
        Me.Chk_IndexSheet.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_IndexSheet.Location = New System.Drawing.Point(106, 239)
        Me.Chk_IndexSheet.Name = "Chk_IndexSheet"
        Me.Chk_IndexSheet.Size = New System.Drawing.Size(83, 17)
        Me.Chk_IndexSheet.TabIndex = 38
        Me.Chk_IndexSheet.Text = "Index Sheet"
        Me.Chk_IndexSheet.UseVisualStyleBackColor = True
        '
        'Grb_SelectLocation
        '
        Me.Grb_SelectLocation.Controls.Add(Me.Btn_SelectPath)
        Me.Grb_SelectLocation.Controls.Add(Me.Txt_ExistingLocation)
        Me.Grb_SelectLocation.Controls.Add(Me.Txt_TempName)
        Me.Grb_SelectLocation.Controls.Add(Me.Label3)
        Me.Grb_SelectLocation.Controls.Add(Me.Rb_NewWorkbook)
        Me.Grb_SelectLocation.Controls.Add(Me.Rb_ExistingWorkbook)
        Me.Grb_SelectLocation.Location = New System.Drawing.Point(7, 292)
        Me.Grb_SelectLocation.Name = "Grb_SelectLocation"
        Me.Grb_SelectLocation.Size = New System.Drawing.Size(436, 95)
        Me.Grb_SelectLocation.TabIndex = 37
        Me.Grb_SelectLocation.TabStop = False
        Me.Grb_SelectLocation.Visible = False
        '
        'Btn_SelectPath
        '
        Me.Btn_SelectPath.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_SelectPath.Location = New System.Drawing.Point(356, 42)
        Me.Btn_SelectPath.Name = "Btn_SelectPath"
        Me.Btn_SelectPath.Size = New System.Drawing.Size(71, 21)
        Me.Btn_SelectPath.TabIndex = 25
        Me.Btn_SelectPath.Text = "Select Path"
        Me.Btn_SelectPath.UseVisualStyleBackColor = True
        Me.Btn_SelectPath.Visible = False
        '
        'Txt_ExistingLocation
        '
        Me.Txt_ExistingLocation.Location = New System.Drawing.Point(47, 42)
        Me.Txt_ExistingLocation.Name = "Txt_ExistingLocation"
        Me.Txt_ExistingLocation.Size = New System.Drawing.Size(305, 20)
        Me.Txt_ExistingLocation.TabIndex = 24
        Me.Txt_ExistingLocation.Visible = False
        '
        'Txt_TempName
        '
        Me.Txt_TempName.Location = New System.Drawing.Point(141, 69)
        Me.Txt_TempName.Name = "Txt_TempName"
        Me.Txt_TempName.Size = New System.Drawing.Size(211, 20)
        Me.Txt_TempName.TabIndex = 14
        Me.Txt_TempName.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(44, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Workbook Name:"
        Me.Label3.Visible = False
        '
        'Rb_NewWorkbook
        '
        Me.Rb_NewWorkbook.AutoSize = True
        Me.Rb_NewWorkbook.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_NewWorkbook.Location = New System.Drawing.Point(190, 16)
        Me.Rb_NewWorkbook.Name = "Rb_NewWorkbook"
        Me.Rb_NewWorkbook.Size = New System.Drawing.Size(100, 17)
        Me.Rb_NewWorkbook.TabIndex = 36
        Me.Rb_NewWorkbook.Text = "New Workbook"
        Me.Rb_NewWorkbook.UseVisualStyleBackColor = True
        '
        'Rb_ExistingWorkbook
        '
        Me.Rb_ExistingWorkbook.AutoSize = True
        Me.Rb_ExistingWorkbook.Checked = True
        Me.Rb_ExistingWorkbook.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExistingWorkbook.Location = New System.Drawing.Point(47, 16)
        Me.Rb_ExistingWorkbook.Name = "Rb_ExistingWorkbook"
        Me.Rb_ExistingWorkbook.Size = New System.Drawing.Size(114, 17)
        Me.Rb_ExistingWorkbook.TabIndex = 35
        Me.Rb_ExistingWorkbook.TabStop = True
        Me.Rb_ExistingWorkbook.Text = "Existing Workbook"
        Me.Rb_ExistingWorkbook.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(23, 239)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 34
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Chk_Avl_In_Primary)
        Me.GroupBox1.Controls.Add(Me.Chk_Avl_In_Secondary)
        Me.GroupBox1.Controls.Add(Me.Chk_Avl_In_Both)
        Me.GroupBox1.Controls.Add(Me.Chk_Unique_In_Both)
        Me.GroupBox1.Controls.Add(Me.Chk_Consolidate)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 134)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(436, 100)
        Me.GroupBox1.TabIndex = 33
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Result Options :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(195, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 77
        Me.Label6.Text = "STEP 3:"
        '
        'Chk_Avl_In_Primary
        '
        Me.Chk_Avl_In_Primary.AutoSize = True
        Me.Chk_Avl_In_Primary.Location = New System.Drawing.Point(222, 27)
        Me.Chk_Avl_In_Primary.Name = "Chk_Avl_In_Primary"
        Me.Chk_Avl_In_Primary.Size = New System.Drawing.Size(209, 17)
        Me.Chk_Avl_In_Primary.TabIndex = 1
        Me.Chk_Avl_In_Primary.Text = "Not Null In Primary && Null In Secondary"
        Me.Chk_Avl_In_Primary.UseVisualStyleBackColor = True
        '
        'Chk_Avl_In_Secondary
        '
        Me.Chk_Avl_In_Secondary.AutoSize = True
        Me.Chk_Avl_In_Secondary.Location = New System.Drawing.Point(222, 50)
        Me.Chk_Avl_In_Secondary.Name = "Chk_Avl_In_Secondary"
        Me.Chk_Avl_In_Secondary.Size = New System.Drawing.Size(209, 17)
        Me.Chk_Avl_In_Secondary.TabIndex = 2
        Me.Chk_Avl_In_Secondary.Text = "Not Null In Secondary && Null In Primary"
        Me.Chk_Avl_In_Secondary.UseVisualStyleBackColor = True
        '
        'Chk_Avl_In_Both
        '
        Me.Chk_Avl_In_Both.AutoSize = True
        Me.Chk_Avl_In_Both.Location = New System.Drawing.Point(16, 27)
        Me.Chk_Avl_In_Both.Name = "Chk_Avl_In_Both"
        Me.Chk_Avl_In_Both.Size = New System.Drawing.Size(129, 17)
        Me.Chk_Avl_In_Both.TabIndex = 3
        Me.Chk_Avl_In_Both.Text = "Fully Matched In Both"
        Me.Chk_Avl_In_Both.UseVisualStyleBackColor = True
        '
        'Chk_Unique_In_Both
        '
        Me.Chk_Unique_In_Both.AutoSize = True
        Me.Chk_Unique_In_Both.Location = New System.Drawing.Point(16, 50)
        Me.Chk_Unique_In_Both.Name = "Chk_Unique_In_Both"
        Me.Chk_Unique_In_Both.Size = New System.Drawing.Size(125, 17)
        Me.Chk_Unique_In_Both.TabIndex = 4
        Me.Chk_Unique_In_Both.Text = "Not Matched In Both"
        Me.Chk_Unique_In_Both.UseVisualStyleBackColor = True
        '
        'Chk_Consolidate
        '
        Me.Chk_Consolidate.AutoSize = True
        Me.Chk_Consolidate.Location = New System.Drawing.Point(16, 73)
        Me.Chk_Consolidate.Name = "Chk_Consolidate"
        Me.Chk_Consolidate.Size = New System.Drawing.Size(150, 17)
        Me.Chk_Consolidate.TabIndex = 6
        Me.Chk_Consolidate.Text = "Consolidated list from Both"
        Me.Chk_Consolidate.UseVisualStyleBackColor = True
        '
        'Cbo_SelectWorksheet
        '
        Me.Cbo_SelectWorksheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SelectWorksheet.FormattingEnabled = True
        Me.Cbo_SelectWorksheet.Location = New System.Drawing.Point(205, 14)
        Me.Cbo_SelectWorksheet.Name = "Cbo_SelectWorksheet"
        Me.Cbo_SelectWorksheet.Size = New System.Drawing.Size(180, 21)
        Me.Cbo_SelectWorksheet.TabIndex = 11
        '
        'lblPrimaryFile
        '
        Me.lblPrimaryFile.AutoSize = True
        Me.lblPrimaryFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrimaryFile.Location = New System.Drawing.Point(79, 17)
        Me.lblPrimaryFile.Name = "lblPrimaryFile"
        Me.lblPrimaryFile.Size = New System.Drawing.Size(110, 13)
        Me.lblPrimaryFile.TabIndex = 10
        Me.lblPrimaryFile.Text = "Selected Worksheet :"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.Label10)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Controls.Add(Me.Label11)
        Me.TabPage3.Controls.Add(Me.GrpBoxSelectMatchingFields)
        Me.TabPage3.Controls.Add(Me.Btn_Difference)
        Me.TabPage3.Controls.Add(Me.Lbl_Sec_TotFld)
        Me.TabPage3.Controls.Add(Me.Lbl_PriTotFld)
        Me.TabPage3.Controls.Add(Me.ListBox2)
        Me.TabPage3.Controls.Add(Me.ListBox1)
        Me.TabPage3.Controls.Add(Me.lbl_SelDiffFld)
        Me.TabPage3.Location = New System.Drawing.Point(4, 27)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(452, 400)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "Difference"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(260, 38)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 13)
        Me.Label10.TabIndex = 76
        Me.Label10.Text = "STEP 2:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(202, 101)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 77
        Me.Label9.Text = "STEP 3:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(16, 38)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 75
        Me.Label11.Text = "STEP 1:"
        '
        'GrpBoxSelectMatchingFields
        '
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.btnRemove)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.lstDifferenceFlds)
        Me.GrpBoxSelectMatchingFields.Location = New System.Drawing.Point(19, 235)
        Me.GrpBoxSelectMatchingFields.Name = "GrpBoxSelectMatchingFields"
        Me.GrpBoxSelectMatchingFields.Size = New System.Drawing.Size(415, 113)
        Me.GrpBoxSelectMatchingFields.TabIndex = 38
        Me.GrpBoxSelectMatchingFields.TabStop = False
        Me.GrpBoxSelectMatchingFields.Text = "Selected difference Field(s):"
        '
        'btnRemove
        '
        Me.btnRemove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRemove.Location = New System.Drawing.Point(11, 85)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(73, 22)
        Me.btnRemove.TabIndex = 25
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'lstDifferenceFlds
        '
        Me.lstDifferenceFlds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lstDifferenceFlds.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lstDifferenceFlds.FormattingEnabled = True
        Me.lstDifferenceFlds.Location = New System.Drawing.Point(12, 22)
        Me.lstDifferenceFlds.Name = "lstDifferenceFlds"
        Me.lstDifferenceFlds.Size = New System.Drawing.Size(375, 56)
        Me.lstDifferenceFlds.TabIndex = 1
        '
        'Btn_Difference
        '
        Me.Btn_Difference.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Difference.Location = New System.Drawing.Point(193, 120)
        Me.Btn_Difference.Name = "Btn_Difference"
        Me.Btn_Difference.Size = New System.Drawing.Size(66, 30)
        Me.Btn_Difference.TabIndex = 37
        Me.Btn_Difference.Text = "Difference"
        Me.Btn_Difference.UseVisualStyleBackColor = True
        '
        'Lbl_Sec_TotFld
        '
        Me.Lbl_Sec_TotFld.AutoSize = True
        Me.Lbl_Sec_TotFld.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_Sec_TotFld.Location = New System.Drawing.Point(260, 56)
        Me.Lbl_Sec_TotFld.Name = "Lbl_Sec_TotFld"
        Me.Lbl_Sec_TotFld.Size = New System.Drawing.Size(175, 13)
        Me.Lbl_Sec_TotFld.TabIndex = 36
        Me.Lbl_Sec_TotFld.Text = "Secondary sheet selected total field"
        '
        'Lbl_PriTotFld
        '
        Me.Lbl_PriTotFld.AutoSize = True
        Me.Lbl_PriTotFld.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lbl_PriTotFld.Location = New System.Drawing.Point(17, 56)
        Me.Lbl_PriTotFld.Name = "Lbl_PriTotFld"
        Me.Lbl_PriTotFld.Size = New System.Drawing.Size(158, 13)
        Me.Lbl_PriTotFld.TabIndex = 35
        Me.Lbl_PriTotFld.Text = "Primary sheet selected total field"
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Location = New System.Drawing.Point(263, 74)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(170, 147)
        Me.ListBox2.TabIndex = 34
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(18, 74)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(170, 147)
        Me.ListBox1.TabIndex = 33
        '
        'lbl_SelDiffFld
        '
        Me.lbl_SelDiffFld.AutoSize = True
        Me.lbl_SelDiffFld.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_SelDiffFld.Location = New System.Drawing.Point(21, 14)
        Me.lbl_SelDiffFld.Name = "lbl_SelDiffFld"
        Me.lbl_SelDiffFld.Size = New System.Drawing.Size(130, 13)
        Me.lbl_SelDiffFld.TabIndex = 32
        Me.lbl_SelDiffFld.Text = "Select the difference field:"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.lstGrpSelFlds)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(452, 400)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "Group By"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(37, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(129, 13)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "Selected Group By Fields:"
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.CausesValidation = False
        Me.lstGrpSelFlds.CheckOnClick = True
        Me.lstGrpSelFlds.FormattingEnabled = True
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(40, 45)
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(341, 229)
        Me.lstGrpSelFlds.TabIndex = 41
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.Lst_SelInputFld)
        Me.TabPage2.Location = New System.Drawing.Point(4, 27)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(452, 400)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "Select Fields"
        '
        'Chk_LstSelFldSelAll
        '
        Me.Chk_LstSelFldSelAll.AutoSize = True
        Me.Chk_LstSelFldSelAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_LstSelFldSelAll.Location = New System.Drawing.Point(41, 269)
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_LstSelFldSelAll.TabIndex = 44
        Me.Chk_LstSelFldSelAll.Text = "Select &All"
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(38, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "Selected Fields:"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(41, 49)
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(341, 214)
        Me.Lst_SelInputFld.TabIndex = 42
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(86, 439)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 25)
        Me.Btn_QuickTip.TabIndex = 33
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_CompareColumns
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(463, 468)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Tab_Main)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_CompareColumns"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Compare Columns"
        Me.Tab_Main.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.GrpBoxCompareFiles.ResumeLayout(False)
        Me.GrpBoxCompareFiles.PerformLayout()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Grb_SelectLocation.ResumeLayout(False)
        Me.Grb_SelectLocation.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GrpBoxSelectMatchingFields.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
