Partial Class Frm_LinkAnalysis
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_LinkAnalysis))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Rb_GreaterThenThree = New System.Windows.Forms.RadioButton()
        Me.Rb_ThreeFiles = New System.Windows.Forms.RadioButton()
        Me.Rb_TwoFiles = New System.Windows.Forms.RadioButton()
        Me.Grp_SelectLink_Two = New System.Windows.Forms.GroupBox()
        Me.Rb_2_User = New System.Windows.Forms.RadioButton()
        Me.Rb_2_Auto = New System.Windows.Forms.RadioButton()
        Me.Grp_2_User = New System.Windows.Forms.GroupBox()
        Me.cboJoinPriFiles = New System.Windows.Forms.ComboBox()
        Me.btnEquals = New System.Windows.Forms.Button()
        Me.cboJoinSecFiles = New System.Windows.Forms.ComboBox()
        Me.lstJoinSecFlds = New System.Windows.Forms.ListBox()
        Me.lblSecondaryFile = New System.Windows.Forms.Label()
        Me.lblPrimaryFile = New System.Windows.Forms.Label()
        Me.lstJoinPriFlds = New System.Windows.Forms.ListBox()
        Me.Grp_2_Auto = New System.Windows.Forms.GroupBox()
        Me.Auto_cboJoinPriFiles = New System.Windows.Forms.ComboBox()
        Me.Auto_btnEquals = New System.Windows.Forms.Button()
        Me.Auto_cboJoinSecFiles = New System.Windows.Forms.ComboBox()
        Me.Auto_lstJoinSecFlds = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Auto_lstJoinPriFlds = New System.Windows.Forms.ListBox()
        Me.Rb_SingleWorkbook = New System.Windows.Forms.RadioButton()
        Me.GrpBoxSelectMatchingFields = New System.Windows.Forms.GroupBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.lstJoinMatchingFlds = New System.Windows.Forms.ListBox()
        Me.Grp_Result_Options = New System.Windows.Forms.GroupBox()
        Me.Chk_Avl_Sec_NotIn_Pri = New System.Windows.Forms.CheckBox()
        Me.Chk_Avl_Pri_NotIn_Sec = New System.Windows.Forms.CheckBox()
        Me.Chk_Only_In_Secondary = New System.Windows.Forms.CheckBox()
        Me.Chk_Only_In_Primary = New System.Windows.Forms.CheckBox()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_Consolidated = New System.Windows.Forms.CheckBox()
        Me.Chk_FullyMatched = New System.Windows.Forms.CheckBox()
        Me.Chk_PartiallyMatched = New System.Windows.Forms.CheckBox()
        Me.Chk_NotMatched = New System.Windows.Forms.CheckBox()
        Me.Rb_Summary = New System.Windows.Forms.RadioButton()
        Me.Rb_Details = New System.Windows.Forms.RadioButton()
        Me.Grp_DisplayOptions = New System.Windows.Forms.GroupBox()
        Me.Rb_Horizontal = New System.Windows.Forms.RadioButton()
        Me.Rb_Columnar = New System.Windows.Forms.RadioButton()
        Me.Grb_SelectLocation = New System.Windows.Forms.GroupBox()
        Me.Txt_Selectedpath = New System.Windows.Forms.TextBox()
        Me.Btn_Selectpath = New System.Windows.Forms.Button()
        Me.Txt_TempName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Rb_ExistingWorkbook = New System.Windows.Forms.RadioButton()
        Me.Rb_NewWorkbook = New System.Windows.Forms.RadioButton()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Ok = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Cbo_AnalysisField = New System.Windows.Forms.ComboBox()
        Me.Cbo_Summary = New System.Windows.Forms.ComboBox()
        Me.Grp_SelectLink_Three = New System.Windows.Forms.GroupBox()
        Me.Rb_3_User = New System.Windows.Forms.RadioButton()
        Me.Rb_3_Auto = New System.Windows.Forms.RadioButton()
        Me.Grp_Three_Auto = New System.Windows.Forms.GroupBox()
        Me.Btn_Equal1_Auto = New System.Windows.Forms.Button()
        Me.Cbo_PriSht_Auto = New System.Windows.Forms.ComboBox()
        Me.Lst_PriFld_Auto = New System.Windows.Forms.ListBox()
        Me.Lst_SecFld_Auto = New System.Windows.Forms.ListBox()
        Me.Lst_3WayFld_Auto = New System.Windows.Forms.ListBox()
        Me.Cbo_SecSht_Auto = New System.Windows.Forms.ComboBox()
        Me.Cbo_3WaySht_Auto = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Grp_Three_User = New System.Windows.Forms.GroupBox()
        Me.Btn_Equal1 = New System.Windows.Forms.Button()
        Me.Cbo_PriSht = New System.Windows.Forms.ComboBox()
        Me.Lst_PriFld = New System.Windows.Forms.ListBox()
        Me.Lst_SecFld = New System.Windows.Forms.ListBox()
        Me.Lst_3WayFld = New System.Windows.Forms.ListBox()
        Me.Cbo_SecSht = New System.Windows.Forms.ComboBox()
        Me.Cbo_3WaySht = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Grp_SelectLink_Greater_Three = New System.Windows.Forms.GroupBox()
        Me.Btn_Equal_LAT = New System.Windows.Forms.Button()
        Me.lstSelFlds = New System.Windows.Forms.ListBox()
        Me.cboAppendSecondaryFile = New System.Windows.Forms.ComboBox()
        Me.Chk_select_All = New System.Windows.Forms.CheckBox()
        Me.ChkLB_AppendFiles = New System.Windows.Forms.CheckedListBox()
        Me.lblSecondaryField = New System.Windows.Forms.Label()
        Me.lstRelationAppendFiles = New System.Windows.Forms.ListBox()
        Me.cboAppendPrimaryFile = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Grp_SF_TwoFiles = New System.Windows.Forms.GroupBox()
        Me.Lst_SF_2_SecFld = New System.Windows.Forms.CheckedListBox()
        Me.Lst_SF_2_PriFld = New System.Windows.Forms.CheckedListBox()
        Me.Chk_SF_2_PriFld_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_SF_2_SecFld_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Grp_SF_ThreeFiles = New System.Windows.Forms.GroupBox()
        Me.Lst_SF_3_ThdFld = New System.Windows.Forms.CheckedListBox()
        Me.Lst_SF_3_SecFld = New System.Windows.Forms.CheckedListBox()
        Me.Lst_SF_3_PriFld = New System.Windows.Forms.CheckedListBox()
        Me.Lst_SF_3_ThdFld_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Lst_SF_3_SecFld_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Lst_SF_3_PriFld_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.Grp_SelectLink_Two.SuspendLayout()
        Me.Grp_2_User.SuspendLayout()
        Me.Grp_2_Auto.SuspendLayout()
        Me.GrpBoxSelectMatchingFields.SuspendLayout()
        Me.Grp_Result_Options.SuspendLayout()
        Me.Grp_DisplayOptions.SuspendLayout()
        Me.Grb_SelectLocation.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Grp_SelectLink_Three.SuspendLayout()
        Me.Grp_Three_Auto.SuspendLayout()
        Me.Grp_Three_User.SuspendLayout()
        Me.Grp_SelectLink_Greater_Three.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Grp_SF_TwoFiles.SuspendLayout()
        Me.Grp_SF_ThreeFiles.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rb_GreaterThenThree)
        Me.GroupBox1.Controls.Add(Me.Rb_ThreeFiles)
        Me.GroupBox1.Controls.Add(Me.Rb_TwoFiles)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(682, 36)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Files :"
        '
        'Rb_GreaterThenThree
        '
        Me.Rb_GreaterThenThree.AutoSize = True
        Me.Rb_GreaterThenThree.Location = New System.Drawing.Point(351, 13)
        Me.Rb_GreaterThenThree.Name = "Rb_GreaterThenThree"
        Me.Rb_GreaterThenThree.Size = New System.Drawing.Size(62, 17)
        Me.Rb_GreaterThenThree.TabIndex = 2
        Me.Rb_GreaterThenThree.Text = "> Three"
        Me.Rb_GreaterThenThree.UseVisualStyleBackColor = True
        '
        'Rb_ThreeFiles
        '
        Me.Rb_ThreeFiles.AutoSize = True
        Me.Rb_ThreeFiles.Location = New System.Drawing.Point(228, 13)
        Me.Rb_ThreeFiles.Name = "Rb_ThreeFiles"
        Me.Rb_ThreeFiles.Size = New System.Drawing.Size(53, 17)
        Me.Rb_ThreeFiles.TabIndex = 1
        Me.Rb_ThreeFiles.Text = "Three"
        Me.Rb_ThreeFiles.UseVisualStyleBackColor = True
        '
        'Rb_TwoFiles
        '
        Me.Rb_TwoFiles.AutoSize = True
        Me.Rb_TwoFiles.Checked = True
        Me.Rb_TwoFiles.Location = New System.Drawing.Point(107, 13)
        Me.Rb_TwoFiles.Name = "Rb_TwoFiles"
        Me.Rb_TwoFiles.Size = New System.Drawing.Size(46, 17)
        Me.Rb_TwoFiles.TabIndex = 0
        Me.Rb_TwoFiles.TabStop = True
        Me.Rb_TwoFiles.Text = "Two"
        Me.Rb_TwoFiles.UseVisualStyleBackColor = True
        '
        'Grp_SelectLink_Two
        '
        Me.Grp_SelectLink_Two.Controls.Add(Me.Rb_2_User)
        Me.Grp_SelectLink_Two.Controls.Add(Me.Rb_2_Auto)
        Me.Grp_SelectLink_Two.Controls.Add(Me.Grp_2_User)
        Me.Grp_SelectLink_Two.Controls.Add(Me.Grp_2_Auto)
        Me.Grp_SelectLink_Two.Location = New System.Drawing.Point(7, 47)
        Me.Grp_SelectLink_Two.Name = "Grp_SelectLink_Two"
        Me.Grp_SelectLink_Two.Size = New System.Drawing.Size(682, 224)
        Me.Grp_SelectLink_Two.TabIndex = 1
        Me.Grp_SelectLink_Two.TabStop = False
        Me.Grp_SelectLink_Two.Text = "Select Fields to Link (Two) :"
        '
        'Rb_2_User
        '
        Me.Rb_2_User.AutoSize = True
        Me.Rb_2_User.Location = New System.Drawing.Point(228, 20)
        Me.Rb_2_User.Name = "Rb_2_User"
        Me.Rb_2_User.Size = New System.Drawing.Size(80, 17)
        Me.Rb_2_User.TabIndex = 2
        Me.Rb_2_User.Text = "Unmatched"
        Me.Rb_2_User.UseVisualStyleBackColor = True
        '
        'Rb_2_Auto
        '
        Me.Rb_2_Auto.AutoSize = True
        Me.Rb_2_Auto.Checked = True
        Me.Rb_2_Auto.Location = New System.Drawing.Point(107, 20)
        Me.Rb_2_Auto.Name = "Rb_2_Auto"
        Me.Rb_2_Auto.Size = New System.Drawing.Size(67, 17)
        Me.Rb_2_Auto.TabIndex = 3
        Me.Rb_2_Auto.TabStop = True
        Me.Rb_2_Auto.Text = "Matched"
        Me.Rb_2_Auto.UseVisualStyleBackColor = True
        '
        'Grp_2_User
        '
        Me.Grp_2_User.Controls.Add(Me.cboJoinPriFiles)
        Me.Grp_2_User.Controls.Add(Me.btnEquals)
        Me.Grp_2_User.Controls.Add(Me.cboJoinSecFiles)
        Me.Grp_2_User.Controls.Add(Me.lstJoinSecFlds)
        Me.Grp_2_User.Controls.Add(Me.lblSecondaryFile)
        Me.Grp_2_User.Controls.Add(Me.lblPrimaryFile)
        Me.Grp_2_User.Controls.Add(Me.lstJoinPriFlds)
        Me.Grp_2_User.Location = New System.Drawing.Point(64, 39)
        Me.Grp_2_User.Name = "Grp_2_User"
        Me.Grp_2_User.Size = New System.Drawing.Size(587, 175)
        Me.Grp_2_User.TabIndex = 2
        Me.Grp_2_User.TabStop = False
        Me.Grp_2_User.Text = "Unmatched :"
        '
        'cboJoinPriFiles
        '
        Me.cboJoinPriFiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJoinPriFiles.FormattingEnabled = True
        Me.cboJoinPriFiles.Location = New System.Drawing.Point(34, 39)
        Me.cboJoinPriFiles.Name = "cboJoinPriFiles"
        Me.cboJoinPriFiles.Size = New System.Drawing.Size(191, 21)
        Me.cboJoinPriFiles.TabIndex = 38
        '
        'btnEquals
        '
        Me.btnEquals.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnEquals.Location = New System.Drawing.Point(246, 94)
        Me.btnEquals.Name = "btnEquals"
        Me.btnEquals.Size = New System.Drawing.Size(66, 33)
        Me.btnEquals.TabIndex = 42
        Me.btnEquals.Text = "="
        Me.btnEquals.UseVisualStyleBackColor = True
        '
        'cboJoinSecFiles
        '
        Me.cboJoinSecFiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJoinSecFiles.FormattingEnabled = True
        Me.cboJoinSecFiles.Location = New System.Drawing.Point(332, 39)
        Me.cboJoinSecFiles.Name = "cboJoinSecFiles"
        Me.cboJoinSecFiles.Size = New System.Drawing.Size(191, 21)
        Me.cboJoinSecFiles.TabIndex = 39
        '
        'lstJoinSecFlds
        '
        Me.lstJoinSecFlds.FormattingEnabled = True
        Me.lstJoinSecFlds.Location = New System.Drawing.Point(333, 66)
        Me.lstJoinSecFlds.Name = "lstJoinSecFlds"
        Me.lstJoinSecFlds.Size = New System.Drawing.Size(191, 95)
        Me.lstJoinSecFlds.TabIndex = 41
        '
        'lblSecondaryFile
        '
        Me.lblSecondaryFile.AutoSize = True
        Me.lblSecondaryFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSecondaryFile.Location = New System.Drawing.Point(387, 21)
        Me.lblSecondaryFile.Name = "lblSecondaryFile"
        Me.lblSecondaryFile.Size = New System.Drawing.Size(80, 13)
        Me.lblSecondaryFile.TabIndex = 37
        Me.lblSecondaryFile.Text = "Seco&ndary File:"
        '
        'lblPrimaryFile
        '
        Me.lblPrimaryFile.AutoSize = True
        Me.lblPrimaryFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrimaryFile.Location = New System.Drawing.Point(74, 21)
        Me.lblPrimaryFile.Name = "lblPrimaryFile"
        Me.lblPrimaryFile.Size = New System.Drawing.Size(63, 13)
        Me.lblPrimaryFile.TabIndex = 36
        Me.lblPrimaryFile.Text = "Pri&mary File:"
        '
        'lstJoinPriFlds
        '
        Me.lstJoinPriFlds.FormattingEnabled = True
        Me.lstJoinPriFlds.Location = New System.Drawing.Point(34, 66)
        Me.lstJoinPriFlds.Name = "lstJoinPriFlds"
        Me.lstJoinPriFlds.Size = New System.Drawing.Size(191, 95)
        Me.lstJoinPriFlds.TabIndex = 40
        '
        'Grp_2_Auto
        '
        Me.Grp_2_Auto.Controls.Add(Me.Auto_cboJoinPriFiles)
        Me.Grp_2_Auto.Controls.Add(Me.Auto_btnEquals)
        Me.Grp_2_Auto.Controls.Add(Me.Auto_cboJoinSecFiles)
        Me.Grp_2_Auto.Controls.Add(Me.Auto_lstJoinSecFlds)
        Me.Grp_2_Auto.Controls.Add(Me.Label1)
        Me.Grp_2_Auto.Controls.Add(Me.Label2)
        Me.Grp_2_Auto.Controls.Add(Me.Auto_lstJoinPriFlds)
        Me.Grp_2_Auto.Location = New System.Drawing.Point(64, 39)
        Me.Grp_2_Auto.Name = "Grp_2_Auto"
        Me.Grp_2_Auto.Size = New System.Drawing.Size(587, 175)
        Me.Grp_2_Auto.TabIndex = 4
        Me.Grp_2_Auto.TabStop = False
        Me.Grp_2_Auto.Text = "Matched :"
        '
        'Auto_cboJoinPriFiles
        '
        Me.Auto_cboJoinPriFiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Auto_cboJoinPriFiles.FormattingEnabled = True
        Me.Auto_cboJoinPriFiles.Location = New System.Drawing.Point(34, 39)
        Me.Auto_cboJoinPriFiles.Name = "Auto_cboJoinPriFiles"
        Me.Auto_cboJoinPriFiles.Size = New System.Drawing.Size(191, 21)
        Me.Auto_cboJoinPriFiles.TabIndex = 38
        '
        'Auto_btnEquals
        '
        Me.Auto_btnEquals.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Auto_btnEquals.Location = New System.Drawing.Point(246, 96)
        Me.Auto_btnEquals.Name = "Auto_btnEquals"
        Me.Auto_btnEquals.Size = New System.Drawing.Size(66, 33)
        Me.Auto_btnEquals.TabIndex = 42
        Me.Auto_btnEquals.Text = "="
        Me.Auto_btnEquals.UseVisualStyleBackColor = True
        '
        'Auto_cboJoinSecFiles
        '
        Me.Auto_cboJoinSecFiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Auto_cboJoinSecFiles.FormattingEnabled = True
        Me.Auto_cboJoinSecFiles.Location = New System.Drawing.Point(332, 39)
        Me.Auto_cboJoinSecFiles.Name = "Auto_cboJoinSecFiles"
        Me.Auto_cboJoinSecFiles.Size = New System.Drawing.Size(191, 21)
        Me.Auto_cboJoinSecFiles.TabIndex = 39
        '
        'Auto_lstJoinSecFlds
        '
        Me.Auto_lstJoinSecFlds.FormattingEnabled = True
        Me.Auto_lstJoinSecFlds.Location = New System.Drawing.Point(332, 66)
        Me.Auto_lstJoinSecFlds.Name = "Auto_lstJoinSecFlds"
        Me.Auto_lstJoinSecFlds.Size = New System.Drawing.Size(191, 95)
        Me.Auto_lstJoinSecFlds.TabIndex = 41
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(387, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 37
        Me.Label1.Text = "Seco&ndary File:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(74, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "Pri&mary File:"
        '
        'Auto_lstJoinPriFlds
        '
        Me.Auto_lstJoinPriFlds.FormattingEnabled = True
        Me.Auto_lstJoinPriFlds.Location = New System.Drawing.Point(34, 66)
        Me.Auto_lstJoinPriFlds.Name = "Auto_lstJoinPriFlds"
        Me.Auto_lstJoinPriFlds.Size = New System.Drawing.Size(191, 95)
        Me.Auto_lstJoinPriFlds.TabIndex = 40
        '
        'Rb_SingleWorkbook
        '
        Me.Rb_SingleWorkbook.AutoSize = True
        Me.Rb_SingleWorkbook.Checked = True
        Me.Rb_SingleWorkbook.Location = New System.Drawing.Point(5, 22)
        Me.Rb_SingleWorkbook.Name = "Rb_SingleWorkbook"
        Me.Rb_SingleWorkbook.Size = New System.Drawing.Size(54, 17)
        Me.Rb_SingleWorkbook.TabIndex = 0
        Me.Rb_SingleWorkbook.TabStop = True
        Me.Rb_SingleWorkbook.Text = "Single"
        Me.Rb_SingleWorkbook.UseVisualStyleBackColor = True
        Me.Rb_SingleWorkbook.Visible = False
        '
        'GrpBoxSelectMatchingFields
        '
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.btnRemove)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.lstJoinMatchingFlds)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.Rb_SingleWorkbook)
        Me.GrpBoxSelectMatchingFields.Location = New System.Drawing.Point(7, 276)
        Me.GrpBoxSelectMatchingFields.Name = "GrpBoxSelectMatchingFields"
        Me.GrpBoxSelectMatchingFields.Size = New System.Drawing.Size(682, 72)
        Me.GrpBoxSelectMatchingFields.TabIndex = 33
        Me.GrpBoxSelectMatchingFields.TabStop = False
        Me.GrpBoxSelectMatchingFields.Text = "Select Find(s) to Link :"
        '
        'btnRemove
        '
        Me.btnRemove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRemove.Location = New System.Drawing.Point(605, 43)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(73, 22)
        Me.btnRemove.TabIndex = 25
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'lstJoinMatchingFlds
        '
        Me.lstJoinMatchingFlds.FormattingEnabled = True
        Me.lstJoinMatchingFlds.Location = New System.Drawing.Point(65, 22)
        Me.lstJoinMatchingFlds.Name = "lstJoinMatchingFlds"
        Me.lstJoinMatchingFlds.Size = New System.Drawing.Size(536, 43)
        Me.lstJoinMatchingFlds.TabIndex = 1
        '
        'Grp_Result_Options
        '
        Me.Grp_Result_Options.Controls.Add(Me.Chk_Avl_Sec_NotIn_Pri)
        Me.Grp_Result_Options.Controls.Add(Me.Chk_Avl_Pri_NotIn_Sec)
        Me.Grp_Result_Options.Controls.Add(Me.Chk_Only_In_Secondary)
        Me.Grp_Result_Options.Controls.Add(Me.Chk_Only_In_Primary)
        Me.Grp_Result_Options.Controls.Add(Me.Chk_SelectAll)
        Me.Grp_Result_Options.Controls.Add(Me.Chk_Consolidated)
        Me.Grp_Result_Options.Controls.Add(Me.Chk_FullyMatched)
        Me.Grp_Result_Options.Location = New System.Drawing.Point(7, 424)
        Me.Grp_Result_Options.Name = "Grp_Result_Options"
        Me.Grp_Result_Options.Size = New System.Drawing.Size(682, 70)
        Me.Grp_Result_Options.TabIndex = 2
        Me.Grp_Result_Options.TabStop = False
        Me.Grp_Result_Options.Text = "Result Options :"
        '
        'Chk_Avl_Sec_NotIn_Pri
        '
        Me.Chk_Avl_Sec_NotIn_Pri.AutoSize = True
        Me.Chk_Avl_Sec_NotIn_Pri.Location = New System.Drawing.Point(237, 41)
        Me.Chk_Avl_Sec_NotIn_Pri.Name = "Chk_Avl_Sec_NotIn_Pri"
        Me.Chk_Avl_Sec_NotIn_Pri.Size = New System.Drawing.Size(214, 17)
        Me.Chk_Avl_Sec_NotIn_Pri.TabIndex = 10
        Me.Chk_Avl_Sec_NotIn_Pri.Text = "Available in Secondary && Not in Primary)"
        Me.Chk_Avl_Sec_NotIn_Pri.UseVisualStyleBackColor = True
        '
        'Chk_Avl_Pri_NotIn_Sec
        '
        Me.Chk_Avl_Pri_NotIn_Sec.AutoSize = True
        Me.Chk_Avl_Pri_NotIn_Sec.Location = New System.Drawing.Point(237, 14)
        Me.Chk_Avl_Pri_NotIn_Sec.Name = "Chk_Avl_Pri_NotIn_Sec"
        Me.Chk_Avl_Pri_NotIn_Sec.Size = New System.Drawing.Size(211, 17)
        Me.Chk_Avl_Pri_NotIn_Sec.TabIndex = 9
        Me.Chk_Avl_Pri_NotIn_Sec.Text = "Available in Primary && Not in Secondary"
        Me.Chk_Avl_Pri_NotIn_Sec.UseVisualStyleBackColor = True
        '
        'Chk_Only_In_Secondary
        '
        Me.Chk_Only_In_Secondary.AutoSize = True
        Me.Chk_Only_In_Secondary.Location = New System.Drawing.Point(107, 41)
        Me.Chk_Only_In_Secondary.Name = "Chk_Only_In_Secondary"
        Me.Chk_Only_In_Secondary.Size = New System.Drawing.Size(113, 17)
        Me.Chk_Only_In_Secondary.TabIndex = 8
        Me.Chk_Only_In_Secondary.Text = "Only In Secondary"
        Me.Chk_Only_In_Secondary.UseVisualStyleBackColor = True
        '
        'Chk_Only_In_Primary
        '
        Me.Chk_Only_In_Primary.AutoSize = True
        Me.Chk_Only_In_Primary.Location = New System.Drawing.Point(107, 14)
        Me.Chk_Only_In_Primary.Name = "Chk_Only_In_Primary"
        Me.Chk_Only_In_Primary.Size = New System.Drawing.Size(96, 17)
        Me.Chk_Only_In_Primary.TabIndex = 7
        Me.Chk_Only_In_Primary.Text = "Only In Primary"
        Me.Chk_Only_In_Primary.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(586, 41)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 6
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_Consolidated
        '
        Me.Chk_Consolidated.AutoSize = True
        Me.Chk_Consolidated.Location = New System.Drawing.Point(474, 41)
        Me.Chk_Consolidated.Name = "Chk_Consolidated"
        Me.Chk_Consolidated.Size = New System.Drawing.Size(87, 17)
        Me.Chk_Consolidated.TabIndex = 5
        Me.Chk_Consolidated.Text = "Consolidated"
        Me.Chk_Consolidated.UseVisualStyleBackColor = True
        '
        'Chk_FullyMatched
        '
        Me.Chk_FullyMatched.AutoSize = True
        Me.Chk_FullyMatched.Location = New System.Drawing.Point(474, 14)
        Me.Chk_FullyMatched.Name = "Chk_FullyMatched"
        Me.Chk_FullyMatched.Size = New System.Drawing.Size(92, 17)
        Me.Chk_FullyMatched.TabIndex = 2
        Me.Chk_FullyMatched.Text = "Fully Matched"
        Me.Chk_FullyMatched.UseVisualStyleBackColor = True
        '
        'Chk_PartiallyMatched
        '
        Me.Chk_PartiallyMatched.AutoSize = True
        Me.Chk_PartiallyMatched.Location = New System.Drawing.Point(539, 11)
        Me.Chk_PartiallyMatched.Name = "Chk_PartiallyMatched"
        Me.Chk_PartiallyMatched.Size = New System.Drawing.Size(107, 17)
        Me.Chk_PartiallyMatched.TabIndex = 4
        Me.Chk_PartiallyMatched.Text = "Partially Matched"
        Me.Chk_PartiallyMatched.UseVisualStyleBackColor = True
        Me.Chk_PartiallyMatched.Visible = False
        '
        'Chk_NotMatched
        '
        Me.Chk_NotMatched.AutoSize = True
        Me.Chk_NotMatched.Location = New System.Drawing.Point(441, 11)
        Me.Chk_NotMatched.Name = "Chk_NotMatched"
        Me.Chk_NotMatched.Size = New System.Drawing.Size(88, 17)
        Me.Chk_NotMatched.TabIndex = 3
        Me.Chk_NotMatched.Text = "Not Matched"
        Me.Chk_NotMatched.UseVisualStyleBackColor = True
        Me.Chk_NotMatched.Visible = False
        '
        'Rb_Summary
        '
        Me.Rb_Summary.AutoSize = True
        Me.Rb_Summary.Location = New System.Drawing.Point(228, 13)
        Me.Rb_Summary.Name = "Rb_Summary"
        Me.Rb_Summary.Size = New System.Drawing.Size(68, 17)
        Me.Rb_Summary.TabIndex = 1
        Me.Rb_Summary.Text = "Summary"
        Me.Rb_Summary.UseVisualStyleBackColor = True
        '
        'Rb_Details
        '
        Me.Rb_Details.AutoSize = True
        Me.Rb_Details.Checked = True
        Me.Rb_Details.Location = New System.Drawing.Point(107, 13)
        Me.Rb_Details.Name = "Rb_Details"
        Me.Rb_Details.Size = New System.Drawing.Size(57, 17)
        Me.Rb_Details.TabIndex = 0
        Me.Rb_Details.TabStop = True
        Me.Rb_Details.Text = "Details"
        Me.Rb_Details.UseVisualStyleBackColor = True
        '
        'Grp_DisplayOptions
        '
        Me.Grp_DisplayOptions.Controls.Add(Me.Rb_Horizontal)
        Me.Grp_DisplayOptions.Controls.Add(Me.Rb_Columnar)
        Me.Grp_DisplayOptions.Controls.Add(Me.Chk_PartiallyMatched)
        Me.Grp_DisplayOptions.Controls.Add(Me.Chk_NotMatched)
        Me.Grp_DisplayOptions.Location = New System.Drawing.Point(7, 499)
        Me.Grp_DisplayOptions.Name = "Grp_DisplayOptions"
        Me.Grp_DisplayOptions.Size = New System.Drawing.Size(682, 35)
        Me.Grp_DisplayOptions.TabIndex = 3
        Me.Grp_DisplayOptions.TabStop = False
        Me.Grp_DisplayOptions.Text = "Display Options :"
        '
        'Rb_Horizontal
        '
        Me.Rb_Horizontal.AutoSize = True
        Me.Rb_Horizontal.Checked = True
        Me.Rb_Horizontal.Location = New System.Drawing.Point(107, 13)
        Me.Rb_Horizontal.Name = "Rb_Horizontal"
        Me.Rb_Horizontal.Size = New System.Drawing.Size(72, 17)
        Me.Rb_Horizontal.TabIndex = 1
        Me.Rb_Horizontal.TabStop = True
        Me.Rb_Horizontal.Text = "Horizontal"
        Me.Rb_Horizontal.UseVisualStyleBackColor = True
        '
        'Rb_Columnar
        '
        Me.Rb_Columnar.AutoSize = True
        Me.Rb_Columnar.Location = New System.Drawing.Point(273, 13)
        Me.Rb_Columnar.Name = "Rb_Columnar"
        Me.Rb_Columnar.Size = New System.Drawing.Size(69, 17)
        Me.Rb_Columnar.TabIndex = 0
        Me.Rb_Columnar.Text = "Columnar"
        Me.Rb_Columnar.UseVisualStyleBackColor = True
        '
        'Grb_SelectLocation
        '
        Me.Grb_SelectLocation.Controls.Add(Me.Txt_Selectedpath)
        Me.Grb_SelectLocation.Controls.Add(Me.Btn_Selectpath)
        Me.Grb_SelectLocation.Controls.Add(Me.Txt_TempName)
        Me.Grb_SelectLocation.Controls.Add(Me.Label3)
        Me.Grb_SelectLocation.Controls.Add(Me.Rb_ExistingWorkbook)
        Me.Grb_SelectLocation.Controls.Add(Me.Rb_NewWorkbook)
        Me.Grb_SelectLocation.Location = New System.Drawing.Point(7, 539)
        Me.Grb_SelectLocation.Name = "Grb_SelectLocation"
        Me.Grb_SelectLocation.Size = New System.Drawing.Size(682, 80)
        Me.Grb_SelectLocation.TabIndex = 15
        Me.Grb_SelectLocation.TabStop = False
        Me.Grb_SelectLocation.Text = "Display Results :"
        '
        'Txt_Selectedpath
        '
        Me.Txt_Selectedpath.Location = New System.Drawing.Point(222, 32)
        Me.Txt_Selectedpath.Name = "Txt_Selectedpath"
        Me.Txt_Selectedpath.Size = New System.Drawing.Size(369, 20)
        Me.Txt_Selectedpath.TabIndex = 17
        Me.Txt_Selectedpath.Visible = False
        '
        'Btn_Selectpath
        '
        Me.Btn_Selectpath.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Selectpath.Location = New System.Drawing.Point(597, 32)
        Me.Btn_Selectpath.Name = "Btn_Selectpath"
        Me.Btn_Selectpath.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Selectpath.TabIndex = 16
        Me.Btn_Selectpath.Text = "Select path"
        Me.Btn_Selectpath.UseVisualStyleBackColor = True
        Me.Btn_Selectpath.Visible = False
        '
        'Txt_TempName
        '
        Me.Txt_TempName.Location = New System.Drawing.Point(318, 56)
        Me.Txt_TempName.Name = "Txt_TempName"
        Me.Txt_TempName.Size = New System.Drawing.Size(272, 20)
        Me.Txt_TempName.TabIndex = 14
        Me.Txt_TempName.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(219, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Workbook Name:"
        Me.Label3.Visible = False
        '
        'Rb_ExistingWorkbook
        '
        Me.Rb_ExistingWorkbook.AutoSize = True
        Me.Rb_ExistingWorkbook.Checked = True
        Me.Rb_ExistingWorkbook.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExistingWorkbook.Location = New System.Drawing.Point(107, 12)
        Me.Rb_ExistingWorkbook.Name = "Rb_ExistingWorkbook"
        Me.Rb_ExistingWorkbook.Size = New System.Drawing.Size(114, 17)
        Me.Rb_ExistingWorkbook.TabIndex = 8
        Me.Rb_ExistingWorkbook.TabStop = True
        Me.Rb_ExistingWorkbook.Text = "Existing Workbook"
        Me.Rb_ExistingWorkbook.UseVisualStyleBackColor = True
        '
        'Rb_NewWorkbook
        '
        Me.Rb_NewWorkbook.AutoSize = True
        Me.Rb_NewWorkbook.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_NewWorkbook.Location = New System.Drawing.Point(273, 12)
        Me.Rb_NewWorkbook.Name = "Rb_NewWorkbook"
        Me.Rb_NewWorkbook.Size = New System.Drawing.Size(100, 17)
        Me.Rb_NewWorkbook.TabIndex = 9
        Me.Rb_NewWorkbook.Text = "New Workbook"
        Me.Rb_NewWorkbook.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(3, 654)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Help.TabIndex = 34
        Me.Btn_Help.Text = "&Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Ok
        '
        Me.Btn_Ok.Location = New System.Drawing.Point(544, 654)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Ok.TabIndex = 35
        Me.Btn_Ok.Text = "&Ok"
        Me.Btn_Ok.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(626, 654)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 36
        Me.Btn_Cancel.Text = "&Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.Rb_Details)
        Me.GroupBox2.Controls.Add(Me.Rb_Summary)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 353)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(682, 65)
        Me.GroupBox2.TabIndex = 37
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Options :"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.Cbo_AnalysisField)
        Me.GroupBox3.Controls.Add(Me.Cbo_Summary)
        Me.GroupBox3.Location = New System.Drawing.Point(347, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(335, 65)
        Me.GroupBox3.TabIndex = 44
        Me.GroupBox3.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(10, 42)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(75, 13)
        Me.Label15.TabIndex = 46
        Me.Label15.Text = "Summary Field"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(70, 13)
        Me.Label14.TabIndex = 45
        Me.Label14.Text = "Analysis Field"
        '
        'Cbo_AnalysisField
        '
        Me.Cbo_AnalysisField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_AnalysisField.FormattingEnabled = True
        Me.Cbo_AnalysisField.Location = New System.Drawing.Point(120, 13)
        Me.Cbo_AnalysisField.Name = "Cbo_AnalysisField"
        Me.Cbo_AnalysisField.Size = New System.Drawing.Size(189, 21)
        Me.Cbo_AnalysisField.TabIndex = 44
        '
        'Cbo_Summary
        '
        Me.Cbo_Summary.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Summary.FormattingEnabled = True
        Me.Cbo_Summary.Location = New System.Drawing.Point(120, 39)
        Me.Cbo_Summary.Name = "Cbo_Summary"
        Me.Cbo_Summary.Size = New System.Drawing.Size(189, 21)
        Me.Cbo_Summary.TabIndex = 43
        '
        'Grp_SelectLink_Three
        '
        Me.Grp_SelectLink_Three.Controls.Add(Me.Rb_3_User)
        Me.Grp_SelectLink_Three.Controls.Add(Me.Rb_3_Auto)
        Me.Grp_SelectLink_Three.Controls.Add(Me.Grp_Three_Auto)
        Me.Grp_SelectLink_Three.Controls.Add(Me.Grp_Three_User)
        Me.Grp_SelectLink_Three.Location = New System.Drawing.Point(7, 47)
        Me.Grp_SelectLink_Three.Name = "Grp_SelectLink_Three"
        Me.Grp_SelectLink_Three.Size = New System.Drawing.Size(682, 224)
        Me.Grp_SelectLink_Three.TabIndex = 38
        Me.Grp_SelectLink_Three.TabStop = False
        Me.Grp_SelectLink_Three.Text = "Select Fields to Link (Three) :"
        '
        'Rb_3_User
        '
        Me.Rb_3_User.AutoSize = True
        Me.Rb_3_User.Location = New System.Drawing.Point(228, 20)
        Me.Rb_3_User.Name = "Rb_3_User"
        Me.Rb_3_User.Size = New System.Drawing.Size(80, 17)
        Me.Rb_3_User.TabIndex = 2
        Me.Rb_3_User.Text = "Unmatched"
        Me.Rb_3_User.UseVisualStyleBackColor = True
        '
        'Rb_3_Auto
        '
        Me.Rb_3_Auto.AutoSize = True
        Me.Rb_3_Auto.Checked = True
        Me.Rb_3_Auto.Location = New System.Drawing.Point(107, 21)
        Me.Rb_3_Auto.Name = "Rb_3_Auto"
        Me.Rb_3_Auto.Size = New System.Drawing.Size(67, 17)
        Me.Rb_3_Auto.TabIndex = 3
        Me.Rb_3_Auto.TabStop = True
        Me.Rb_3_Auto.Text = "Matched"
        Me.Rb_3_Auto.UseVisualStyleBackColor = True
        '
        'Grp_Three_Auto
        '
        Me.Grp_Three_Auto.Controls.Add(Me.Btn_Equal1_Auto)
        Me.Grp_Three_Auto.Controls.Add(Me.Cbo_PriSht_Auto)
        Me.Grp_Three_Auto.Controls.Add(Me.Lst_PriFld_Auto)
        Me.Grp_Three_Auto.Controls.Add(Me.Lst_SecFld_Auto)
        Me.Grp_Three_Auto.Controls.Add(Me.Lst_3WayFld_Auto)
        Me.Grp_Three_Auto.Controls.Add(Me.Cbo_SecSht_Auto)
        Me.Grp_Three_Auto.Controls.Add(Me.Cbo_3WaySht_Auto)
        Me.Grp_Three_Auto.Controls.Add(Me.Label6)
        Me.Grp_Three_Auto.Controls.Add(Me.Label7)
        Me.Grp_Three_Auto.Controls.Add(Me.Label9)
        Me.Grp_Three_Auto.Location = New System.Drawing.Point(8, 45)
        Me.Grp_Three_Auto.Name = "Grp_Three_Auto"
        Me.Grp_Three_Auto.Size = New System.Drawing.Size(668, 175)
        Me.Grp_Three_Auto.TabIndex = 4
        Me.Grp_Three_Auto.TabStop = False
        Me.Grp_Three_Auto.Text = "Matched :"
        '
        'Btn_Equal1_Auto
        '
        Me.Btn_Equal1_Auto.Location = New System.Drawing.Point(302, 146)
        Me.Btn_Equal1_Auto.Name = "Btn_Equal1_Auto"
        Me.Btn_Equal1_Auto.Size = New System.Drawing.Size(55, 23)
        Me.Btn_Equal1_Auto.TabIndex = 32
        Me.Btn_Equal1_Auto.Text = "="
        Me.Btn_Equal1_Auto.UseVisualStyleBackColor = True
        '
        'Cbo_PriSht_Auto
        '
        Me.Cbo_PriSht_Auto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_PriSht_Auto.FormattingEnabled = True
        Me.Cbo_PriSht_Auto.Location = New System.Drawing.Point(21, 34)
        Me.Cbo_PriSht_Auto.Name = "Cbo_PriSht_Auto"
        Me.Cbo_PriSht_Auto.Size = New System.Drawing.Size(165, 21)
        Me.Cbo_PriSht_Auto.TabIndex = 24
        '
        'Lst_PriFld_Auto
        '
        Me.Lst_PriFld_Auto.FormattingEnabled = True
        Me.Lst_PriFld_Auto.Location = New System.Drawing.Point(21, 61)
        Me.Lst_PriFld_Auto.Name = "Lst_PriFld_Auto"
        Me.Lst_PriFld_Auto.Size = New System.Drawing.Size(165, 82)
        Me.Lst_PriFld_Auto.TabIndex = 25
        '
        'Lst_SecFld_Auto
        '
        Me.Lst_SecFld_Auto.FormattingEnabled = True
        Me.Lst_SecFld_Auto.Location = New System.Drawing.Point(254, 61)
        Me.Lst_SecFld_Auto.Name = "Lst_SecFld_Auto"
        Me.Lst_SecFld_Auto.Size = New System.Drawing.Size(165, 82)
        Me.Lst_SecFld_Auto.TabIndex = 27
        '
        'Lst_3WayFld_Auto
        '
        Me.Lst_3WayFld_Auto.FormattingEnabled = True
        Me.Lst_3WayFld_Auto.Location = New System.Drawing.Point(482, 61)
        Me.Lst_3WayFld_Auto.Name = "Lst_3WayFld_Auto"
        Me.Lst_3WayFld_Auto.Size = New System.Drawing.Size(165, 82)
        Me.Lst_3WayFld_Auto.TabIndex = 30
        '
        'Cbo_SecSht_Auto
        '
        Me.Cbo_SecSht_Auto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SecSht_Auto.FormattingEnabled = True
        Me.Cbo_SecSht_Auto.Location = New System.Drawing.Point(254, 34)
        Me.Cbo_SecSht_Auto.Name = "Cbo_SecSht_Auto"
        Me.Cbo_SecSht_Auto.Size = New System.Drawing.Size(165, 21)
        Me.Cbo_SecSht_Auto.TabIndex = 28
        '
        'Cbo_3WaySht_Auto
        '
        Me.Cbo_3WaySht_Auto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_3WaySht_Auto.FormattingEnabled = True
        Me.Cbo_3WaySht_Auto.Location = New System.Drawing.Point(482, 34)
        Me.Cbo_3WaySht_Auto.Name = "Cbo_3WaySht_Auto"
        Me.Cbo_3WaySht_Auto.Size = New System.Drawing.Size(165, 21)
        Me.Cbo_3WaySht_Auto.TabIndex = 31
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(524, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 13)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Thi&rd File :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(284, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(69, 13)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "Se&cond File :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(55, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(66, 13)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Pri&mary File :"
        '
        'Grp_Three_User
        '
        Me.Grp_Three_User.Controls.Add(Me.Btn_Equal1)
        Me.Grp_Three_User.Controls.Add(Me.Cbo_PriSht)
        Me.Grp_Three_User.Controls.Add(Me.Lst_PriFld)
        Me.Grp_Three_User.Controls.Add(Me.Lst_SecFld)
        Me.Grp_Three_User.Controls.Add(Me.Lst_3WayFld)
        Me.Grp_Three_User.Controls.Add(Me.Cbo_SecSht)
        Me.Grp_Three_User.Controls.Add(Me.Cbo_3WaySht)
        Me.Grp_Three_User.Controls.Add(Me.Label4)
        Me.Grp_Three_User.Controls.Add(Me.Label5)
        Me.Grp_Three_User.Controls.Add(Me.Label8)
        Me.Grp_Three_User.Location = New System.Drawing.Point(8, 42)
        Me.Grp_Three_User.Name = "Grp_Three_User"
        Me.Grp_Three_User.Size = New System.Drawing.Size(668, 175)
        Me.Grp_Three_User.TabIndex = 2
        Me.Grp_Three_User.TabStop = False
        Me.Grp_Three_User.Text = "Unmatched :"
        '
        'Btn_Equal1
        '
        Me.Btn_Equal1.Location = New System.Drawing.Point(310, 146)
        Me.Btn_Equal1.Name = "Btn_Equal1"
        Me.Btn_Equal1.Size = New System.Drawing.Size(55, 23)
        Me.Btn_Equal1.TabIndex = 22
        Me.Btn_Equal1.Text = "="
        Me.Btn_Equal1.UseVisualStyleBackColor = True
        '
        'Cbo_PriSht
        '
        Me.Cbo_PriSht.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_PriSht.FormattingEnabled = True
        Me.Cbo_PriSht.Location = New System.Drawing.Point(21, 34)
        Me.Cbo_PriSht.Name = "Cbo_PriSht"
        Me.Cbo_PriSht.Size = New System.Drawing.Size(165, 21)
        Me.Cbo_PriSht.TabIndex = 13
        '
        'Lst_PriFld
        '
        Me.Lst_PriFld.FormattingEnabled = True
        Me.Lst_PriFld.Location = New System.Drawing.Point(21, 61)
        Me.Lst_PriFld.Name = "Lst_PriFld"
        Me.Lst_PriFld.Size = New System.Drawing.Size(165, 82)
        Me.Lst_PriFld.TabIndex = 14
        '
        'Lst_SecFld
        '
        Me.Lst_SecFld.FormattingEnabled = True
        Me.Lst_SecFld.Location = New System.Drawing.Point(254, 61)
        Me.Lst_SecFld.Name = "Lst_SecFld"
        Me.Lst_SecFld.Size = New System.Drawing.Size(165, 82)
        Me.Lst_SecFld.TabIndex = 16
        '
        'Lst_3WayFld
        '
        Me.Lst_3WayFld.FormattingEnabled = True
        Me.Lst_3WayFld.Location = New System.Drawing.Point(482, 61)
        Me.Lst_3WayFld.Name = "Lst_3WayFld"
        Me.Lst_3WayFld.Size = New System.Drawing.Size(165, 82)
        Me.Lst_3WayFld.TabIndex = 19
        '
        'Cbo_SecSht
        '
        Me.Cbo_SecSht.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SecSht.FormattingEnabled = True
        Me.Cbo_SecSht.Location = New System.Drawing.Point(254, 34)
        Me.Cbo_SecSht.Name = "Cbo_SecSht"
        Me.Cbo_SecSht.Size = New System.Drawing.Size(165, 21)
        Me.Cbo_SecSht.TabIndex = 17
        '
        'Cbo_3WaySht
        '
        Me.Cbo_3WaySht.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_3WaySht.FormattingEnabled = True
        Me.Cbo_3WaySht.Location = New System.Drawing.Point(482, 34)
        Me.Cbo_3WaySht.Name = "Cbo_3WaySht"
        Me.Cbo_3WaySht.Size = New System.Drawing.Size(165, 21)
        Me.Cbo_3WaySht.TabIndex = 20
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(524, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Thi&rd File :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(284, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Se&cond File :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(55, 13)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(66, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Pri&mary File :"
        '
        'Grp_SelectLink_Greater_Three
        '
        Me.Grp_SelectLink_Greater_Three.Controls.Add(Me.Btn_Equal_LAT)
        Me.Grp_SelectLink_Greater_Three.Controls.Add(Me.lstSelFlds)
        Me.Grp_SelectLink_Greater_Three.Controls.Add(Me.cboAppendSecondaryFile)
        Me.Grp_SelectLink_Greater_Three.Controls.Add(Me.Chk_select_All)
        Me.Grp_SelectLink_Greater_Three.Controls.Add(Me.ChkLB_AppendFiles)
        Me.Grp_SelectLink_Greater_Three.Controls.Add(Me.lblSecondaryField)
        Me.Grp_SelectLink_Greater_Three.Controls.Add(Me.lstRelationAppendFiles)
        Me.Grp_SelectLink_Greater_Three.Controls.Add(Me.cboAppendPrimaryFile)
        Me.Grp_SelectLink_Greater_Three.Controls.Add(Me.Label10)
        Me.Grp_SelectLink_Greater_Three.Location = New System.Drawing.Point(7, 48)
        Me.Grp_SelectLink_Greater_Three.Name = "Grp_SelectLink_Greater_Three"
        Me.Grp_SelectLink_Greater_Three.Size = New System.Drawing.Size(682, 224)
        Me.Grp_SelectLink_Greater_Three.TabIndex = 39
        Me.Grp_SelectLink_Greater_Three.TabStop = False
        Me.Grp_SelectLink_Greater_Three.Text = "Select Fields to Link (>Three) :"
        '
        'Btn_Equal_LAT
        '
        Me.Btn_Equal_LAT.Location = New System.Drawing.Point(300, 124)
        Me.Btn_Equal_LAT.Name = "Btn_Equal_LAT"
        Me.Btn_Equal_LAT.Size = New System.Drawing.Size(55, 23)
        Me.Btn_Equal_LAT.TabIndex = 33
        Me.Btn_Equal_LAT.Text = "="
        Me.Btn_Equal_LAT.UseVisualStyleBackColor = True
        '
        'lstSelFlds
        '
        Me.lstSelFlds.FormattingEnabled = True
        Me.lstSelFlds.Location = New System.Drawing.Point(550, 140)
        Me.lstSelFlds.Name = "lstSelFlds"
        Me.lstSelFlds.Size = New System.Drawing.Size(67, 17)
        Me.lstSelFlds.TabIndex = 17
        Me.lstSelFlds.Visible = False
        '
        'cboAppendSecondaryFile
        '
        Me.cboAppendSecondaryFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAppendSecondaryFile.FormattingEnabled = True
        Me.cboAppendSecondaryFile.Location = New System.Drawing.Point(550, 163)
        Me.cboAppendSecondaryFile.Name = "cboAppendSecondaryFile"
        Me.cboAppendSecondaryFile.Size = New System.Drawing.Size(51, 21)
        Me.cboAppendSecondaryFile.TabIndex = 16
        Me.cboAppendSecondaryFile.Visible = False
        '
        'Chk_select_All
        '
        Me.Chk_select_All.AutoSize = True
        Me.Chk_select_All.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_select_All.Location = New System.Drawing.Point(361, 191)
        Me.Chk_select_All.Name = "Chk_select_All"
        Me.Chk_select_All.Size = New System.Drawing.Size(70, 17)
        Me.Chk_select_All.TabIndex = 15
        Me.Chk_select_All.Text = "Select All"
        Me.Chk_select_All.UseVisualStyleBackColor = True
        '
        'ChkLB_AppendFiles
        '
        Me.ChkLB_AppendFiles.CheckOnClick = True
        Me.ChkLB_AppendFiles.FormattingEnabled = True
        Me.ChkLB_AppendFiles.Location = New System.Drawing.Point(361, 44)
        Me.ChkLB_AppendFiles.Name = "ChkLB_AppendFiles"
        Me.ChkLB_AppendFiles.Size = New System.Drawing.Size(181, 139)
        Me.ChkLB_AppendFiles.TabIndex = 14
        Me.ChkLB_AppendFiles.ThreeDCheckBoxes = True
        '
        'lblSecondaryField
        '
        Me.lblSecondaryField.AutoSize = True
        Me.lblSecondaryField.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSecondaryField.Location = New System.Drawing.Point(358, 22)
        Me.lblSecondaryField.Name = "lblSecondaryField"
        Me.lblSecondaryField.Size = New System.Drawing.Size(111, 13)
        Me.lblSecondaryField.TabIndex = 13
        Me.lblSecondaryField.Text = "Matching File to Link :"
        '
        'lstRelationAppendFiles
        '
        Me.lstRelationAppendFiles.FormattingEnabled = True
        Me.lstRelationAppendFiles.Location = New System.Drawing.Point(109, 71)
        Me.lstRelationAppendFiles.Name = "lstRelationAppendFiles"
        Me.lstRelationAppendFiles.Size = New System.Drawing.Size(185, 121)
        Me.lstRelationAppendFiles.TabIndex = 11
        '
        'cboAppendPrimaryFile
        '
        Me.cboAppendPrimaryFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAppendPrimaryFile.FormattingEnabled = True
        Me.cboAppendPrimaryFile.Location = New System.Drawing.Point(109, 44)
        Me.cboAppendPrimaryFile.Name = "cboAppendPrimaryFile"
        Me.cboAppendPrimaryFile.Size = New System.Drawing.Size(185, 21)
        Me.cboAppendPrimaryFile.TabIndex = 4
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(143, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 13)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Select Primary File:"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(705, 651)
        Me.TabControl1.TabIndex = 41
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Grp_Result_Options)
        Me.TabPage1.Controls.Add(Me.Grp_DisplayOptions)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.Grb_SelectLocation)
        Me.TabPage1.Controls.Add(Me.GrpBoxSelectMatchingFields)
        Me.TabPage1.Controls.Add(Me.Grp_SelectLink_Greater_Three)
        Me.TabPage1.Controls.Add(Me.Grp_SelectLink_Three)
        Me.TabPage1.Controls.Add(Me.Grp_SelectLink_Two)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(697, 625)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Input"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Grp_SF_TwoFiles)
        Me.TabPage2.Controls.Add(Me.Grp_SF_ThreeFiles)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(697, 625)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Select Fields"
        '
        'Grp_SF_TwoFiles
        '
        Me.Grp_SF_TwoFiles.Controls.Add(Me.Lst_SF_2_SecFld)
        Me.Grp_SF_TwoFiles.Controls.Add(Me.Lst_SF_2_PriFld)
        Me.Grp_SF_TwoFiles.Controls.Add(Me.Chk_SF_2_PriFld_SelectAll)
        Me.Grp_SF_TwoFiles.Controls.Add(Me.Chk_SF_2_SecFld_SelectAll)
        Me.Grp_SF_TwoFiles.Controls.Add(Me.Label18)
        Me.Grp_SF_TwoFiles.Controls.Add(Me.Label17)
        Me.Grp_SF_TwoFiles.Location = New System.Drawing.Point(8, 7)
        Me.Grp_SF_TwoFiles.Name = "Grp_SF_TwoFiles"
        Me.Grp_SF_TwoFiles.Size = New System.Drawing.Size(682, 491)
        Me.Grp_SF_TwoFiles.TabIndex = 40
        Me.Grp_SF_TwoFiles.TabStop = False
        Me.Grp_SF_TwoFiles.Text = "Select Fields :"
        '
        'Lst_SF_2_SecFld
        '
        Me.Lst_SF_2_SecFld.CheckOnClick = True
        Me.Lst_SF_2_SecFld.FormattingEnabled = True
        Me.Lst_SF_2_SecFld.Location = New System.Drawing.Point(322, 58)
        Me.Lst_SF_2_SecFld.Name = "Lst_SF_2_SecFld"
        Me.Lst_SF_2_SecFld.Size = New System.Drawing.Size(190, 214)
        Me.Lst_SF_2_SecFld.TabIndex = 45
        '
        'Lst_SF_2_PriFld
        '
        Me.Lst_SF_2_PriFld.CheckOnClick = True
        Me.Lst_SF_2_PriFld.FormattingEnabled = True
        Me.Lst_SF_2_PriFld.Location = New System.Drawing.Point(73, 58)
        Me.Lst_SF_2_PriFld.Name = "Lst_SF_2_PriFld"
        Me.Lst_SF_2_PriFld.Size = New System.Drawing.Size(190, 214)
        Me.Lst_SF_2_PriFld.TabIndex = 44
        '
        'Chk_SF_2_PriFld_SelectAll
        '
        Me.Chk_SF_2_PriFld_SelectAll.AutoSize = True
        Me.Chk_SF_2_PriFld_SelectAll.Location = New System.Drawing.Point(73, 278)
        Me.Chk_SF_2_PriFld_SelectAll.Name = "Chk_SF_2_PriFld_SelectAll"
        Me.Chk_SF_2_PriFld_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SF_2_PriFld_SelectAll.TabIndex = 43
        Me.Chk_SF_2_PriFld_SelectAll.Text = "Select All"
        Me.Chk_SF_2_PriFld_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_SF_2_SecFld_SelectAll
        '
        Me.Chk_SF_2_SecFld_SelectAll.AutoSize = True
        Me.Chk_SF_2_SecFld_SelectAll.Location = New System.Drawing.Point(322, 278)
        Me.Chk_SF_2_SecFld_SelectAll.Name = "Chk_SF_2_SecFld_SelectAll"
        Me.Chk_SF_2_SecFld_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SF_2_SecFld_SelectAll.TabIndex = 42
        Me.Chk_SF_2_SecFld_SelectAll.Text = "Select All"
        Me.Chk_SF_2_SecFld_SelectAll.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(70, 36)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(63, 13)
        Me.Label18.TabIndex = 36
        Me.Label18.Text = "Pri&mary File:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(325, 36)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(80, 13)
        Me.Label17.TabIndex = 37
        Me.Label17.Text = "Seco&ndary File:"
        '
        'Grp_SF_ThreeFiles
        '
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_ThdFld)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_SecFld)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_PriFld)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_ThdFld_SelectAll)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_SecFld_SelectAll)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_PriFld_SelectAll)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Label13)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Label12)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Label11)
        Me.Grp_SF_ThreeFiles.Location = New System.Drawing.Point(8, 7)
        Me.Grp_SF_ThreeFiles.Name = "Grp_SF_ThreeFiles"
        Me.Grp_SF_ThreeFiles.Size = New System.Drawing.Size(682, 491)
        Me.Grp_SF_ThreeFiles.TabIndex = 41
        Me.Grp_SF_ThreeFiles.TabStop = False
        Me.Grp_SF_ThreeFiles.Text = "Select Fields :"
        '
        'Lst_SF_3_ThdFld
        '
        Me.Lst_SF_3_ThdFld.CheckOnClick = True
        Me.Lst_SF_3_ThdFld.FormattingEnabled = True
        Me.Lst_SF_3_ThdFld.Location = New System.Drawing.Point(442, 57)
        Me.Lst_SF_3_ThdFld.Name = "Lst_SF_3_ThdFld"
        Me.Lst_SF_3_ThdFld.Size = New System.Drawing.Size(190, 214)
        Me.Lst_SF_3_ThdFld.TabIndex = 36
        '
        'Lst_SF_3_SecFld
        '
        Me.Lst_SF_3_SecFld.CheckOnClick = True
        Me.Lst_SF_3_SecFld.FormattingEnabled = True
        Me.Lst_SF_3_SecFld.Location = New System.Drawing.Point(239, 58)
        Me.Lst_SF_3_SecFld.Name = "Lst_SF_3_SecFld"
        Me.Lst_SF_3_SecFld.Size = New System.Drawing.Size(190, 214)
        Me.Lst_SF_3_SecFld.TabIndex = 35
        '
        'Lst_SF_3_PriFld
        '
        Me.Lst_SF_3_PriFld.CheckOnClick = True
        Me.Lst_SF_3_PriFld.FormattingEnabled = True
        Me.Lst_SF_3_PriFld.Location = New System.Drawing.Point(36, 57)
        Me.Lst_SF_3_PriFld.Name = "Lst_SF_3_PriFld"
        Me.Lst_SF_3_PriFld.Size = New System.Drawing.Size(190, 214)
        Me.Lst_SF_3_PriFld.TabIndex = 34
        '
        'Lst_SF_3_ThdFld_SelectAll
        '
        Me.Lst_SF_3_ThdFld_SelectAll.AutoSize = True
        Me.Lst_SF_3_ThdFld_SelectAll.Location = New System.Drawing.Point(442, 278)
        Me.Lst_SF_3_ThdFld_SelectAll.Name = "Lst_SF_3_ThdFld_SelectAll"
        Me.Lst_SF_3_ThdFld_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Lst_SF_3_ThdFld_SelectAll.TabIndex = 33
        Me.Lst_SF_3_ThdFld_SelectAll.Text = "Select All"
        Me.Lst_SF_3_ThdFld_SelectAll.UseVisualStyleBackColor = True
        '
        'Lst_SF_3_SecFld_SelectAll
        '
        Me.Lst_SF_3_SecFld_SelectAll.AutoSize = True
        Me.Lst_SF_3_SecFld_SelectAll.Location = New System.Drawing.Point(239, 278)
        Me.Lst_SF_3_SecFld_SelectAll.Name = "Lst_SF_3_SecFld_SelectAll"
        Me.Lst_SF_3_SecFld_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Lst_SF_3_SecFld_SelectAll.TabIndex = 32
        Me.Lst_SF_3_SecFld_SelectAll.Text = "Select All"
        Me.Lst_SF_3_SecFld_SelectAll.UseVisualStyleBackColor = True
        '
        'Lst_SF_3_PriFld_SelectAll
        '
        Me.Lst_SF_3_PriFld_SelectAll.AutoSize = True
        Me.Lst_SF_3_PriFld_SelectAll.Location = New System.Drawing.Point(36, 277)
        Me.Lst_SF_3_PriFld_SelectAll.Name = "Lst_SF_3_PriFld_SelectAll"
        Me.Lst_SF_3_PriFld_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Lst_SF_3_PriFld_SelectAll.TabIndex = 31
        Me.Lst_SF_3_PriFld_SelectAll.Text = "Select All"
        Me.Lst_SF_3_PriFld_SelectAll.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(33, 29)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(66, 13)
        Me.Label13.TabIndex = 23
        Me.Label13.Text = "Pri&mary File :"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(236, 29)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(69, 13)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "Se&cond File :"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(439, 29)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 13)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "Thi&rd File :"
        '
        'Frm_LinkAnalysis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 679)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_LinkAnalysis"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Link Analysis"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Grp_SelectLink_Two.ResumeLayout(False)
        Me.Grp_SelectLink_Two.PerformLayout()
        Me.Grp_2_User.ResumeLayout(False)
        Me.Grp_2_User.PerformLayout()
        Me.Grp_2_Auto.ResumeLayout(False)
        Me.Grp_2_Auto.PerformLayout()
        Me.GrpBoxSelectMatchingFields.ResumeLayout(False)
        Me.GrpBoxSelectMatchingFields.PerformLayout()
        Me.Grp_Result_Options.ResumeLayout(False)
        Me.Grp_Result_Options.PerformLayout()
        Me.Grp_DisplayOptions.ResumeLayout(False)
        Me.Grp_DisplayOptions.PerformLayout()
        Me.Grb_SelectLocation.ResumeLayout(False)
        Me.Grb_SelectLocation.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Grp_SelectLink_Three.ResumeLayout(False)
        Me.Grp_SelectLink_Three.PerformLayout()
        Me.Grp_Three_Auto.ResumeLayout(False)
        Me.Grp_Three_Auto.PerformLayout()
        Me.Grp_Three_User.ResumeLayout(False)
        Me.Grp_Three_User.PerformLayout()
        Me.Grp_SelectLink_Greater_Three.ResumeLayout(False)
        Me.Grp_SelectLink_Greater_Three.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.Grp_SF_TwoFiles.ResumeLayout(False)
        Me.Grp_SF_TwoFiles.PerformLayout()
        Me.Grp_SF_ThreeFiles.ResumeLayout(False)
        Me.Grp_SF_ThreeFiles.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
