Partial Class Frm_LinkAnalysis_SelectFiles
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_LinkAnalysis_SelectFiles))
        Me.Grp_SelectLink_Two = New System.Windows.Forms.GroupBox()
        Me.Rb_2_User = New System.Windows.Forms.RadioButton()
        Me.Rb_2_Auto = New System.Windows.Forms.RadioButton()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Grp_2_Auto = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Auto_cboJoinPriFiles = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Auto_btnEquals = New System.Windows.Forms.Button()
        Me.Auto_cboJoinSecFiles = New System.Windows.Forms.ComboBox()
        Me.Auto_lstJoinSecFlds = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Auto_lstJoinPriFlds = New System.Windows.Forms.ListBox()
        Me.Grp_2_User = New System.Windows.Forms.GroupBox()
        Me.cboJoinPriFiles = New System.Windows.Forms.ComboBox()
        Me.btnEquals = New System.Windows.Forms.Button()
        Me.cboJoinSecFiles = New System.Windows.Forms.ComboBox()
        Me.lstJoinSecFlds = New System.Windows.Forms.ListBox()
        Me.lblSecondaryFile = New System.Windows.Forms.Label()
        Me.lblPrimaryFile = New System.Windows.Forms.Label()
        Me.lstJoinPriFlds = New System.Windows.Forms.ListBox()
        Me.Grp_SelectLink_Greater_Three = New System.Windows.Forms.GroupBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Btn_Equal_LAT = New System.Windows.Forms.Button()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lstSelFlds = New System.Windows.Forms.ListBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cboAppendSecondaryFile = New System.Windows.Forms.ComboBox()
        Me.Chk_select_All = New System.Windows.Forms.CheckBox()
        Me.ChkLB_AppendFiles = New System.Windows.Forms.CheckedListBox()
        Me.lblSecondaryField = New System.Windows.Forms.Label()
        Me.lstRelationAppendFiles = New System.Windows.Forms.ListBox()
        Me.cboAppendPrimaryFile = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Grp_SelectLink_Three = New System.Windows.Forms.GroupBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Rb_3_User = New System.Windows.Forms.RadioButton()
        Me.Rb_3_Auto = New System.Windows.Forms.RadioButton()
        Me.Grp_Three_Auto = New System.Windows.Forms.GroupBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Btn_Equal1_Auto = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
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
        Me.Btn_Ok = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.GrpBoxSelectMatchingFields = New System.Windows.Forms.GroupBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.lstJoinMatchingFlds = New System.Windows.Forms.ListBox()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Grp_SF_TwoFiles = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Lst_SF_2_SecFld = New System.Windows.Forms.CheckedListBox()
        Me.Lst_SF_2_PriFld = New System.Windows.Forms.CheckedListBox()
        Me.Chk_SF_2_PriFld_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_SF_2_SecFld_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Grp_SF_ThreeFiles = New System.Windows.Forms.GroupBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Lst_SF_3_ThdFld = New System.Windows.Forms.CheckedListBox()
        Me.Lst_SF_3_SecFld = New System.Windows.Forms.CheckedListBox()
        Me.Lst_SF_3_PriFld = New System.Windows.Forms.CheckedListBox()
        Me.Lst_SF_3_ThdFld_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Lst_SF_3_SecFld_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Lst_SF_3_PriFld_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Grp_SelectLink_Two.SuspendLayout()
        Me.Grp_2_Auto.SuspendLayout()
        Me.Grp_2_User.SuspendLayout()
        Me.Grp_SelectLink_Greater_Three.SuspendLayout()
        Me.Grp_SelectLink_Three.SuspendLayout()
        Me.Grp_Three_Auto.SuspendLayout()
        Me.Grp_Three_User.SuspendLayout()
        Me.GrpBoxSelectMatchingFields.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Grp_SF_TwoFiles.SuspendLayout()
        Me.Grp_SF_ThreeFiles.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grp_SelectLink_Two
        '
        Me.Grp_SelectLink_Two.Controls.Add(Me.Rb_2_User)
        Me.Grp_SelectLink_Two.Controls.Add(Me.Rb_2_Auto)
        Me.Grp_SelectLink_Two.Controls.Add(Me.Label15)
        Me.Grp_SelectLink_Two.Controls.Add(Me.Grp_2_Auto)
        Me.Grp_SelectLink_Two.Controls.Add(Me.Grp_2_User)
        Me.Grp_SelectLink_Two.Location = New System.Drawing.Point(4, 8)
        Me.Grp_SelectLink_Two.Name = "Grp_SelectLink_Two"
        Me.Grp_SelectLink_Two.Size = New System.Drawing.Size(682, 242)
        Me.Grp_SelectLink_Two.TabIndex = 40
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
        Me.Rb_2_Auto.Location = New System.Drawing.Point(107, 20)
        Me.Rb_2_Auto.Name = "Rb_2_Auto"
        Me.Rb_2_Auto.Size = New System.Drawing.Size(67, 17)
        Me.Rb_2_Auto.TabIndex = 3
        Me.Rb_2_Auto.Text = "Matched"
        Me.Rb_2_Auto.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Blue
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(37, 23)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(47, 13)
        Me.Label15.TabIndex = 76
        Me.Label15.Text = "STEP 1:"
        '
        'Grp_2_Auto
        '
        Me.Grp_2_Auto.Controls.Add(Me.Label19)
        Me.Grp_2_Auto.Controls.Add(Me.Label16)
        Me.Grp_2_Auto.Controls.Add(Me.Label3)
        Me.Grp_2_Auto.Controls.Add(Me.Auto_cboJoinPriFiles)
        Me.Grp_2_Auto.Controls.Add(Me.Label14)
        Me.Grp_2_Auto.Controls.Add(Me.Auto_btnEquals)
        Me.Grp_2_Auto.Controls.Add(Me.Auto_cboJoinSecFiles)
        Me.Grp_2_Auto.Controls.Add(Me.Auto_lstJoinSecFlds)
        Me.Grp_2_Auto.Controls.Add(Me.Label1)
        Me.Grp_2_Auto.Controls.Add(Me.Label2)
        Me.Grp_2_Auto.Controls.Add(Me.Auto_lstJoinPriFlds)
        Me.Grp_2_Auto.Location = New System.Drawing.Point(64, 39)
        Me.Grp_2_Auto.Name = "Grp_2_Auto"
        Me.Grp_2_Auto.Size = New System.Drawing.Size(587, 197)
        Me.Grp_2_Auto.TabIndex = 4
        Me.Grp_2_Auto.TabStop = False
        Me.Grp_2_Auto.Text = "Matched :"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.Blue
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(243, 100)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(47, 13)
        Me.Label19.TabIndex = 80
        Me.Label19.Text = "STEP 5:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Blue
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(329, 69)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(47, 13)
        Me.Label16.TabIndex = 79
        Me.Label16.Text = "STEP 4:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(31, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 78
        Me.Label3.Text = "STEP 3:"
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
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(329, 21)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 13)
        Me.Label14.TabIndex = 77
        Me.Label14.Text = "STEP 2:"
        '
        'Auto_btnEquals
        '
        Me.Auto_btnEquals.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Auto_btnEquals.Location = New System.Drawing.Point(246, 120)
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
        Me.Auto_lstJoinSecFlds.Location = New System.Drawing.Point(332, 90)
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
        Me.Auto_lstJoinPriFlds.Location = New System.Drawing.Point(34, 90)
        Me.Auto_lstJoinPriFlds.Name = "Auto_lstJoinPriFlds"
        Me.Auto_lstJoinPriFlds.Size = New System.Drawing.Size(191, 95)
        Me.Auto_lstJoinPriFlds.TabIndex = 40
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
        'Grp_SelectLink_Greater_Three
        '
        Me.Grp_SelectLink_Greater_Three.Controls.Add(Me.Label32)
        Me.Grp_SelectLink_Greater_Three.Controls.Add(Me.Label29)
        Me.Grp_SelectLink_Greater_Three.Controls.Add(Me.Btn_Equal_LAT)
        Me.Grp_SelectLink_Greater_Three.Controls.Add(Me.Label30)
        Me.Grp_SelectLink_Greater_Three.Controls.Add(Me.lstSelFlds)
        Me.Grp_SelectLink_Greater_Three.Controls.Add(Me.Label31)
        Me.Grp_SelectLink_Greater_Three.Controls.Add(Me.cboAppendSecondaryFile)
        Me.Grp_SelectLink_Greater_Three.Controls.Add(Me.Chk_select_All)
        Me.Grp_SelectLink_Greater_Three.Controls.Add(Me.ChkLB_AppendFiles)
        Me.Grp_SelectLink_Greater_Three.Controls.Add(Me.lblSecondaryField)
        Me.Grp_SelectLink_Greater_Three.Controls.Add(Me.lstRelationAppendFiles)
        Me.Grp_SelectLink_Greater_Three.Controls.Add(Me.cboAppendPrimaryFile)
        Me.Grp_SelectLink_Greater_Three.Controls.Add(Me.Label10)
        Me.Grp_SelectLink_Greater_Three.Location = New System.Drawing.Point(4, 9)
        Me.Grp_SelectLink_Greater_Three.Name = "Grp_SelectLink_Greater_Three"
        Me.Grp_SelectLink_Greater_Three.Size = New System.Drawing.Size(682, 241)
        Me.Grp_SelectLink_Greater_Three.TabIndex = 42
        Me.Grp_SelectLink_Greater_Three.TabStop = False
        Me.Grp_SelectLink_Greater_Three.Text = "Select Fields to Link (>Three) :"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.ForeColor = System.Drawing.Color.Blue
        Me.Label32.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label32.Location = New System.Drawing.Point(307, 105)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(47, 13)
        Me.Label32.TabIndex = 78
        Me.Label32.Text = "STEP 4:"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.ForeColor = System.Drawing.Color.Blue
        Me.Label29.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label29.Location = New System.Drawing.Point(107, 74)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(47, 13)
        Me.Label29.TabIndex = 77
        Me.Label29.Text = "STEP 3:"
        '
        'Btn_Equal_LAT
        '
        Me.Btn_Equal_LAT.Location = New System.Drawing.Point(304, 124)
        Me.Btn_Equal_LAT.Name = "Btn_Equal_LAT"
        Me.Btn_Equal_LAT.Size = New System.Drawing.Size(60, 30)
        Me.Btn_Equal_LAT.TabIndex = 33
        Me.Btn_Equal_LAT.Text = "="
        Me.Btn_Equal_LAT.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.ForeColor = System.Drawing.Color.Blue
        Me.Label30.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label30.Location = New System.Drawing.Point(369, 21)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(47, 13)
        Me.Label30.TabIndex = 76
        Me.Label30.Text = "STEP 2:"
        '
        'lstSelFlds
        '
        Me.lstSelFlds.FormattingEnabled = True
        Me.lstSelFlds.Location = New System.Drawing.Point(561, 140)
        Me.lstSelFlds.Name = "lstSelFlds"
        Me.lstSelFlds.Size = New System.Drawing.Size(67, 17)
        Me.lstSelFlds.TabIndex = 17
        Me.lstSelFlds.Visible = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.ForeColor = System.Drawing.Color.Blue
        Me.Label31.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label31.Location = New System.Drawing.Point(107, 23)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(47, 13)
        Me.Label31.TabIndex = 75
        Me.Label31.Text = "STEP 1:"
        '
        'cboAppendSecondaryFile
        '
        Me.cboAppendSecondaryFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAppendSecondaryFile.FormattingEnabled = True
        Me.cboAppendSecondaryFile.Location = New System.Drawing.Point(561, 163)
        Me.cboAppendSecondaryFile.Name = "cboAppendSecondaryFile"
        Me.cboAppendSecondaryFile.Size = New System.Drawing.Size(51, 21)
        Me.cboAppendSecondaryFile.TabIndex = 16
        Me.cboAppendSecondaryFile.Visible = False
        '
        'Chk_select_All
        '
        Me.Chk_select_All.AutoSize = True
        Me.Chk_select_All.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_select_All.Location = New System.Drawing.Point(372, 218)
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
        Me.ChkLB_AppendFiles.Location = New System.Drawing.Point(372, 44)
        Me.ChkLB_AppendFiles.Name = "ChkLB_AppendFiles"
        Me.ChkLB_AppendFiles.Size = New System.Drawing.Size(181, 169)
        Me.ChkLB_AppendFiles.TabIndex = 14
        Me.ChkLB_AppendFiles.ThreeDCheckBoxes = True
        '
        'lblSecondaryField
        '
        Me.lblSecondaryField.AutoSize = True
        Me.lblSecondaryField.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSecondaryField.Location = New System.Drawing.Point(431, 21)
        Me.lblSecondaryField.Name = "lblSecondaryField"
        Me.lblSecondaryField.Size = New System.Drawing.Size(111, 13)
        Me.lblSecondaryField.TabIndex = 13
        Me.lblSecondaryField.Text = "Matching File to Link :"
        '
        'lstRelationAppendFiles
        '
        Me.lstRelationAppendFiles.FormattingEnabled = True
        Me.lstRelationAppendFiles.Location = New System.Drawing.Point(109, 94)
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
        Me.Label10.Location = New System.Drawing.Point(164, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 13)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Select Primary File:"
        '
        'Grp_SelectLink_Three
        '
        Me.Grp_SelectLink_Three.Controls.Add(Me.Label24)
        Me.Grp_SelectLink_Three.Controls.Add(Me.Rb_3_User)
        Me.Grp_SelectLink_Three.Controls.Add(Me.Rb_3_Auto)
        Me.Grp_SelectLink_Three.Controls.Add(Me.Grp_Three_Auto)
        Me.Grp_SelectLink_Three.Controls.Add(Me.Grp_Three_User)
        Me.Grp_SelectLink_Three.Location = New System.Drawing.Point(4, 8)
        Me.Grp_SelectLink_Three.Name = "Grp_SelectLink_Three"
        Me.Grp_SelectLink_Three.Size = New System.Drawing.Size(682, 242)
        Me.Grp_SelectLink_Three.TabIndex = 41
        Me.Grp_SelectLink_Three.TabStop = False
        Me.Grp_SelectLink_Three.Text = "Select Fields to Link (Three) :"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ForeColor = System.Drawing.Color.Blue
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(37, 22)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(47, 13)
        Me.Label24.TabIndex = 75
        Me.Label24.Text = "STEP 1:"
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
        Me.Rb_3_Auto.Location = New System.Drawing.Point(107, 21)
        Me.Rb_3_Auto.Name = "Rb_3_Auto"
        Me.Rb_3_Auto.Size = New System.Drawing.Size(67, 17)
        Me.Rb_3_Auto.TabIndex = 3
        Me.Rb_3_Auto.Text = "Matched"
        Me.Rb_3_Auto.UseVisualStyleBackColor = True
        '
        'Grp_Three_Auto
        '
        Me.Grp_Three_Auto.Controls.Add(Me.Label28)
        Me.Grp_Three_Auto.Controls.Add(Me.Label27)
        Me.Grp_Three_Auto.Controls.Add(Me.Label25)
        Me.Grp_Three_Auto.Controls.Add(Me.Label26)
        Me.Grp_Three_Auto.Controls.Add(Me.Label22)
        Me.Grp_Three_Auto.Controls.Add(Me.Btn_Equal1_Auto)
        Me.Grp_Three_Auto.Controls.Add(Me.Label23)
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
        Me.Grp_Three_Auto.Size = New System.Drawing.Size(668, 191)
        Me.Grp_Three_Auto.TabIndex = 4
        Me.Grp_Three_Auto.TabStop = False
        Me.Grp_Three_Auto.Text = "Matched :"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.ForeColor = System.Drawing.Color.Blue
        Me.Label28.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label28.Location = New System.Drawing.Point(249, 167)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(47, 13)
        Me.Label28.TabIndex = 81
        Me.Label28.Text = "STEP 7:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.ForeColor = System.Drawing.Color.Blue
        Me.Label27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label27.Location = New System.Drawing.Point(479, 60)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(47, 13)
        Me.Label27.TabIndex = 80
        Me.Label27.Text = "STEP 6:"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ForeColor = System.Drawing.Color.Blue
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(253, 60)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(47, 13)
        Me.Label25.TabIndex = 79
        Me.Label25.Text = "STEP 5:"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ForeColor = System.Drawing.Color.Blue
        Me.Label26.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label26.Location = New System.Drawing.Point(18, 60)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(47, 13)
        Me.Label26.TabIndex = 78
        Me.Label26.Text = "STEP 4:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.Blue
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(479, 13)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(47, 13)
        Me.Label22.TabIndex = 77
        Me.Label22.Text = "STEP 3:"
        '
        'Btn_Equal1_Auto
        '
        Me.Btn_Equal1_Auto.Location = New System.Drawing.Point(302, 162)
        Me.Btn_Equal1_Auto.Name = "Btn_Equal1_Auto"
        Me.Btn_Equal1_Auto.Size = New System.Drawing.Size(55, 23)
        Me.Btn_Equal1_Auto.TabIndex = 32
        Me.Btn_Equal1_Auto.Text = "="
        Me.Btn_Equal1_Auto.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.Blue
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(253, 15)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(47, 13)
        Me.Label23.TabIndex = 76
        Me.Label23.Text = "STEP 2:"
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
        Me.Lst_PriFld_Auto.Location = New System.Drawing.Point(21, 77)
        Me.Lst_PriFld_Auto.Name = "Lst_PriFld_Auto"
        Me.Lst_PriFld_Auto.Size = New System.Drawing.Size(165, 82)
        Me.Lst_PriFld_Auto.TabIndex = 25
        '
        'Lst_SecFld_Auto
        '
        Me.Lst_SecFld_Auto.FormattingEnabled = True
        Me.Lst_SecFld_Auto.Location = New System.Drawing.Point(254, 77)
        Me.Lst_SecFld_Auto.Name = "Lst_SecFld_Auto"
        Me.Lst_SecFld_Auto.Size = New System.Drawing.Size(165, 82)
        Me.Lst_SecFld_Auto.TabIndex = 27
        '
        'Lst_3WayFld_Auto
        '
        Me.Lst_3WayFld_Auto.FormattingEnabled = True
        Me.Lst_3WayFld_Auto.Location = New System.Drawing.Point(482, 77)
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
        Me.Label6.Location = New System.Drawing.Point(553, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 13)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Thi&rd File :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(310, 13)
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
        'Btn_Ok
        '
        Me.Btn_Ok.Location = New System.Drawing.Point(538, 371)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Ok.TabIndex = 43
        Me.Btn_Ok.Text = "&Ok"
        Me.Btn_Ok.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(619, 371)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 44
        Me.Btn_Cancel.Text = "&Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'GrpBoxSelectMatchingFields
        '
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.btnRemove)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.lstJoinMatchingFlds)
        Me.GrpBoxSelectMatchingFields.Location = New System.Drawing.Point(4, 256)
        Me.GrpBoxSelectMatchingFields.Name = "GrpBoxSelectMatchingFields"
        Me.GrpBoxSelectMatchingFields.Size = New System.Drawing.Size(682, 72)
        Me.GrpBoxSelectMatchingFields.TabIndex = 45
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
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Input)
        Me.TabControl1.Controls.Add(Me.TabPage1)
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
        Me.TabControl1.DisplayStyleProvider.Radius = 16
        Me.TabControl1.DisplayStyleProvider.ShowTabCloser = False
        Me.TabControl1.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.TabControl1.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(698, 365)
        Me.TabControl1.TabIndex = 46
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlClassifyInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GrpBoxSelectMatchingFields)
        Me.Input.Controls.Add(Me.Grp_SelectLink_Three)
        Me.Input.Controls.Add(Me.Grp_SelectLink_Greater_Three)
        Me.Input.Controls.Add(Me.Grp_SelectLink_Two)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(690, 334)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Grp_SF_TwoFiles)
        Me.TabPage1.Controls.Add(Me.Grp_SF_ThreeFiles)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(690, 334)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "Select Fields"
        '
        'Grp_SF_TwoFiles
        '
        Me.Grp_SF_TwoFiles.Controls.Add(Me.Label21)
        Me.Grp_SF_TwoFiles.Controls.Add(Me.Label20)
        Me.Grp_SF_TwoFiles.Controls.Add(Me.Lst_SF_2_SecFld)
        Me.Grp_SF_TwoFiles.Controls.Add(Me.Lst_SF_2_PriFld)
        Me.Grp_SF_TwoFiles.Controls.Add(Me.Chk_SF_2_PriFld_SelectAll)
        Me.Grp_SF_TwoFiles.Controls.Add(Me.Chk_SF_2_SecFld_SelectAll)
        Me.Grp_SF_TwoFiles.Controls.Add(Me.Label18)
        Me.Grp_SF_TwoFiles.Controls.Add(Me.Label17)
        Me.Grp_SF_TwoFiles.Location = New System.Drawing.Point(9, 10)
        Me.Grp_SF_TwoFiles.Name = "Grp_SF_TwoFiles"
        Me.Grp_SF_TwoFiles.Size = New System.Drawing.Size(600, 321)
        Me.Grp_SF_TwoFiles.TabIndex = 42
        Me.Grp_SF_TwoFiles.TabStop = False
        Me.Grp_SF_TwoFiles.Text = "Select Fields :"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.Blue
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(436, 272)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(76, 13)
        Me.Label21.TabIndex = 47
        Me.Label21.Text = "(CUSTOMIZE)"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.Blue
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(187, 274)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(76, 13)
        Me.Label20.TabIndex = 46
        Me.Label20.Text = "(CUSTOMIZE)"
        '
        'Lst_SF_2_SecFld
        '
        Me.Lst_SF_2_SecFld.CheckOnClick = True
        Me.Lst_SF_2_SecFld.FormattingEnabled = True
        Me.Lst_SF_2_SecFld.Location = New System.Drawing.Point(322, 51)
        Me.Lst_SF_2_SecFld.Name = "Lst_SF_2_SecFld"
        Me.Lst_SF_2_SecFld.Size = New System.Drawing.Size(190, 214)
        Me.Lst_SF_2_SecFld.TabIndex = 45
        '
        'Lst_SF_2_PriFld
        '
        Me.Lst_SF_2_PriFld.CheckOnClick = True
        Me.Lst_SF_2_PriFld.FormattingEnabled = True
        Me.Lst_SF_2_PriFld.Location = New System.Drawing.Point(73, 51)
        Me.Lst_SF_2_PriFld.Name = "Lst_SF_2_PriFld"
        Me.Lst_SF_2_PriFld.Size = New System.Drawing.Size(190, 214)
        Me.Lst_SF_2_PriFld.TabIndex = 44
        '
        'Chk_SF_2_PriFld_SelectAll
        '
        Me.Chk_SF_2_PriFld_SelectAll.AutoSize = True
        Me.Chk_SF_2_PriFld_SelectAll.Location = New System.Drawing.Point(73, 271)
        Me.Chk_SF_2_PriFld_SelectAll.Name = "Chk_SF_2_PriFld_SelectAll"
        Me.Chk_SF_2_PriFld_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SF_2_PriFld_SelectAll.TabIndex = 43
        Me.Chk_SF_2_PriFld_SelectAll.Text = "Select All"
        Me.Chk_SF_2_PriFld_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_SF_2_SecFld_SelectAll
        '
        Me.Chk_SF_2_SecFld_SelectAll.AutoSize = True
        Me.Chk_SF_2_SecFld_SelectAll.Location = New System.Drawing.Point(322, 271)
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
        Me.Label18.Location = New System.Drawing.Point(70, 29)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(63, 13)
        Me.Label18.TabIndex = 36
        Me.Label18.Text = "Pri&mary File:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(325, 29)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(80, 13)
        Me.Label17.TabIndex = 37
        Me.Label17.Text = "Seco&ndary File:"
        '
        'Grp_SF_ThreeFiles
        '
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Label33)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Label34)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Label35)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_ThdFld)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_SecFld)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_PriFld)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_ThdFld_SelectAll)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_SecFld_SelectAll)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Lst_SF_3_PriFld_SelectAll)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Label13)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Label12)
        Me.Grp_SF_ThreeFiles.Controls.Add(Me.Label11)
        Me.Grp_SF_ThreeFiles.Location = New System.Drawing.Point(9, 10)
        Me.Grp_SF_ThreeFiles.Name = "Grp_SF_ThreeFiles"
        Me.Grp_SF_ThreeFiles.Size = New System.Drawing.Size(600, 321)
        Me.Grp_SF_ThreeFiles.TabIndex = 43
        Me.Grp_SF_ThreeFiles.TabStop = False
        Me.Grp_SF_ThreeFiles.Text = "Select Fields :"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.ForeColor = System.Drawing.Color.Blue
        Me.Label33.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label33.Location = New System.Drawing.Point(125, 278)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(76, 13)
        Me.Label33.TabIndex = 47
        Me.Label33.Text = "(CUSTOMIZE)"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.ForeColor = System.Drawing.Color.Blue
        Me.Label34.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label34.Location = New System.Drawing.Point(311, 278)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(76, 13)
        Me.Label34.TabIndex = 48
        Me.Label34.Text = "(CUSTOMIZE)"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.ForeColor = System.Drawing.Color.Blue
        Me.Label35.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label35.Location = New System.Drawing.Point(496, 278)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(76, 13)
        Me.Label35.TabIndex = 49
        Me.Label35.Text = "(CUSTOMIZE)"
        '
        'Lst_SF_3_ThdFld
        '
        Me.Lst_SF_3_ThdFld.CheckOnClick = True
        Me.Lst_SF_3_ThdFld.FormattingEnabled = True
        Me.Lst_SF_3_ThdFld.Location = New System.Drawing.Point(407, 57)
        Me.Lst_SF_3_ThdFld.Name = "Lst_SF_3_ThdFld"
        Me.Lst_SF_3_ThdFld.Size = New System.Drawing.Size(165, 214)
        Me.Lst_SF_3_ThdFld.TabIndex = 36
        '
        'Lst_SF_3_SecFld
        '
        Me.Lst_SF_3_SecFld.CheckOnClick = True
        Me.Lst_SF_3_SecFld.FormattingEnabled = True
        Me.Lst_SF_3_SecFld.Location = New System.Drawing.Point(222, 58)
        Me.Lst_SF_3_SecFld.Name = "Lst_SF_3_SecFld"
        Me.Lst_SF_3_SecFld.Size = New System.Drawing.Size(165, 214)
        Me.Lst_SF_3_SecFld.TabIndex = 35
        '
        'Lst_SF_3_PriFld
        '
        Me.Lst_SF_3_PriFld.CheckOnClick = True
        Me.Lst_SF_3_PriFld.FormattingEnabled = True
        Me.Lst_SF_3_PriFld.Location = New System.Drawing.Point(36, 57)
        Me.Lst_SF_3_PriFld.Name = "Lst_SF_3_PriFld"
        Me.Lst_SF_3_PriFld.Size = New System.Drawing.Size(165, 214)
        Me.Lst_SF_3_PriFld.TabIndex = 34
        '
        'Lst_SF_3_ThdFld_SelectAll
        '
        Me.Lst_SF_3_ThdFld_SelectAll.AutoSize = True
        Me.Lst_SF_3_ThdFld_SelectAll.Location = New System.Drawing.Point(407, 277)
        Me.Lst_SF_3_ThdFld_SelectAll.Name = "Lst_SF_3_ThdFld_SelectAll"
        Me.Lst_SF_3_ThdFld_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Lst_SF_3_ThdFld_SelectAll.TabIndex = 33
        Me.Lst_SF_3_ThdFld_SelectAll.Text = "Select All"
        Me.Lst_SF_3_ThdFld_SelectAll.UseVisualStyleBackColor = True
        '
        'Lst_SF_3_SecFld_SelectAll
        '
        Me.Lst_SF_3_SecFld_SelectAll.AutoSize = True
        Me.Lst_SF_3_SecFld_SelectAll.Location = New System.Drawing.Point(222, 277)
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
        Me.Label12.Location = New System.Drawing.Point(219, 29)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(69, 13)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "Se&cond File :"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(404, 29)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 13)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "Thi&rd File :"
        '
        'Frm_LinkAnalysis_SelectFiles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(698, 398)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_LinkAnalysis_SelectFiles"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Multiple Join - Select Fields"
        Me.Grp_SelectLink_Two.ResumeLayout(False)
        Me.Grp_SelectLink_Two.PerformLayout()
        Me.Grp_2_Auto.ResumeLayout(False)
        Me.Grp_2_Auto.PerformLayout()
        Me.Grp_2_User.ResumeLayout(False)
        Me.Grp_2_User.PerformLayout()
        Me.Grp_SelectLink_Greater_Three.ResumeLayout(False)
        Me.Grp_SelectLink_Greater_Three.PerformLayout()
        Me.Grp_SelectLink_Three.ResumeLayout(False)
        Me.Grp_SelectLink_Three.PerformLayout()
        Me.Grp_Three_Auto.ResumeLayout(False)
        Me.Grp_Three_Auto.PerformLayout()
        Me.Grp_Three_User.ResumeLayout(False)
        Me.Grp_Three_User.PerformLayout()
        Me.GrpBoxSelectMatchingFields.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Grp_SF_TwoFiles.ResumeLayout(False)
        Me.Grp_SF_TwoFiles.PerformLayout()
        Me.Grp_SF_ThreeFiles.ResumeLayout(False)
        Me.Grp_SF_ThreeFiles.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
