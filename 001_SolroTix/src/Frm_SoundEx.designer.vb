<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SoundEx
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_SoundEx))
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Ok = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.tabDataTopLast = New System.Windows.Forms.CustomTabControl()
        Me.TopLast = New System.Windows.Forms.TabPage()
        Me.Grp_DisplayOption = New System.Windows.Forms.GroupBox()
        Me.Rb_Exact = New System.Windows.Forms.RadioButton()
        Me.Rb_Approximate = New System.Windows.Forms.RadioButton()
        Me.Grp_SoundExDupOpt = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Rb_Summary = New System.Windows.Forms.RadioButton()
        Me.Rb_Details = New System.Windows.Forms.RadioButton()
        Me.Grp_Show = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Rb_SoundExDup = New System.Windows.Forms.RadioButton()
        Me.Rb_SoundExStr = New System.Windows.Forms.RadioButton()
        Me.Grp_SelectOption = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Rb_DefaultSelection = New System.Windows.Forms.RadioButton()
        Me.Rb_Usertext = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Rb_SoundEx_FullString = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Rb_SoundEx_Normal = New System.Windows.Forms.RadioButton()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Chlb_IgnoreTxt = New System.Windows.Forms.CheckedListBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Rb_SoundEx_Others = New System.Windows.Forms.RadioButton()
        Me.Rb_SoundEx_Ignore = New System.Windows.Forms.RadioButton()
        Me.Txt_Others = New System.Windows.Forms.TextBox()
        Me.Grp_SelectColName = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Txt_ExactText = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Cbo_SelectFlds = New System.Windows.Forms.ComboBox()
        Me.Grp_EnterText = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Cbo_UserSelectFld = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Txt_EnterText = New System.Windows.Forms.TextBox()
        Me.Group = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Chlb_IgnoreText = New System.Windows.Forms.CheckedListBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Rb_SoundsLike_Others = New System.Windows.Forms.RadioButton()
        Me.Rb_SoundsLike_Ignore = New System.Windows.Forms.RadioButton()
        Me.Txt_SL_Others = New System.Windows.Forms.TextBox()
        Me.Chk_Difference = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Rb_SoundsLike_FullString = New System.Windows.Forms.RadioButton()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Rb_SoundsLike_Normal = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Rb_Cellwise = New System.Windows.Forms.RadioButton()
        Me.Rb_Columnwise = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Rb_SL_Exact = New System.Windows.Forms.RadioButton()
        Me.Rb_SL_Approximate = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Rb_SL_DefaultSelection = New System.Windows.Forms.RadioButton()
        Me.Rb_SL_Usertext = New System.Windows.Forms.RadioButton()
        Me.Grp_SL_Def_Select = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Cbo_Def_SecFld = New System.Windows.Forms.ComboBox()
        Me.Txt_SL_ExactText = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Cbo_Def_PriFld = New System.Windows.Forms.ComboBox()
        Me.Grp_SL_UserText = New System.Windows.Forms.GroupBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Cbo_User_SecFld = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Cbo_User_PriFld = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Txt_SL_EnterText = New System.Windows.Forms.TextBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.tabDataTopLast.SuspendLayout()
        Me.TopLast.SuspendLayout()
        Me.Grp_DisplayOption.SuspendLayout()
        Me.Grp_SoundExDupOpt.SuspendLayout()
        Me.Grp_Show.SuspendLayout()
        Me.Grp_SelectOption.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Grp_SelectColName.SuspendLayout()
        Me.Grp_EnterText.SuspendLayout()
        Me.Group.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Grp_SL_Def_Select.SuspendLayout()
        Me.Grp_SL_UserText.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp_ResultOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(8, 487)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Help.TabIndex = 4
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Ok
        '
        Me.Btn_Ok.Location = New System.Drawing.Point(214, 487)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Ok.TabIndex = 5
        Me.Btn_Ok.Text = "Ok"
        Me.Btn_Ok.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(293, 487)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 6
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'tabDataTopLast
        '
        Me.tabDataTopLast.Controls.Add(Me.TopLast)
        Me.tabDataTopLast.Controls.Add(Me.Group)
        Me.tabDataTopLast.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.tabDataTopLast.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabDataTopLast.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabDataTopLast.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabDataTopLast.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabDataTopLast.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabDataTopLast.DisplayStyleProvider.FocusTrack = False
        Me.tabDataTopLast.DisplayStyleProvider.HotTrack = True
        Me.tabDataTopLast.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabDataTopLast.DisplayStyleProvider.Opacity = CType(1.0!, Single)
        Me.tabDataTopLast.DisplayStyleProvider.Overlap = 16
        Me.tabDataTopLast.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabDataTopLast.DisplayStyleProvider.Radius = 16
        Me.tabDataTopLast.DisplayStyleProvider.ShowTabCloser = False
        Me.tabDataTopLast.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabDataTopLast.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabDataTopLast.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabDataTopLast.HotTrack = True
        Me.tabDataTopLast.Location = New System.Drawing.Point(4, 3)
        Me.tabDataTopLast.Name = "tabDataTopLast"
        Me.tabDataTopLast.SelectedIndex = 0
        Me.tabDataTopLast.Size = New System.Drawing.Size(367, 448)
        Me.tabDataTopLast.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabDataTopLast.TabIndex = 8
        '
        'TopLast
        '
        Me.TopLast.AccessibleName = "tabCtrlTopLast"
        Me.TopLast.BackColor = System.Drawing.SystemColors.Control
        Me.TopLast.Controls.Add(Me.Grp_DisplayOption)
        Me.TopLast.Controls.Add(Me.Grp_SoundExDupOpt)
        Me.TopLast.Controls.Add(Me.Grp_Show)
        Me.TopLast.Controls.Add(Me.Grp_SelectOption)
        Me.TopLast.Controls.Add(Me.GroupBox2)
        Me.TopLast.Controls.Add(Me.GroupBox6)
        Me.TopLast.Controls.Add(Me.Grp_SelectColName)
        Me.TopLast.Controls.Add(Me.Grp_EnterText)
        Me.TopLast.Location = New System.Drawing.Point(4, 27)
        Me.TopLast.Name = "TopLast"
        Me.TopLast.Padding = New System.Windows.Forms.Padding(3)
        Me.TopLast.Size = New System.Drawing.Size(359, 417)
        Me.TopLast.TabIndex = 0
        Me.TopLast.Text = "Soundex"
        '
        'Grp_DisplayOption
        '
        Me.Grp_DisplayOption.Controls.Add(Me.Rb_Exact)
        Me.Grp_DisplayOption.Controls.Add(Me.Rb_Approximate)
        Me.Grp_DisplayOption.Location = New System.Drawing.Point(19, 374)
        Me.Grp_DisplayOption.Name = "Grp_DisplayOption"
        Me.Grp_DisplayOption.Size = New System.Drawing.Size(324, 44)
        Me.Grp_DisplayOption.TabIndex = 13
        Me.Grp_DisplayOption.TabStop = False
        Me.Grp_DisplayOption.Text = "Display Option :"
        Me.Grp_DisplayOption.Visible = False
        '
        'Rb_Exact
        '
        Me.Rb_Exact.AutoSize = True
        Me.Rb_Exact.Location = New System.Drawing.Point(195, 16)
        Me.Rb_Exact.Name = "Rb_Exact"
        Me.Rb_Exact.Size = New System.Drawing.Size(52, 17)
        Me.Rb_Exact.TabIndex = 9
        Me.Rb_Exact.Text = "Exact"
        Me.Rb_Exact.UseVisualStyleBackColor = True
        '
        'Rb_Approximate
        '
        Me.Rb_Approximate.AutoSize = True
        Me.Rb_Approximate.Checked = True
        Me.Rb_Approximate.Location = New System.Drawing.Point(72, 16)
        Me.Rb_Approximate.Name = "Rb_Approximate"
        Me.Rb_Approximate.Size = New System.Drawing.Size(83, 17)
        Me.Rb_Approximate.TabIndex = 10
        Me.Rb_Approximate.TabStop = True
        Me.Rb_Approximate.Text = "Approximate"
        Me.Rb_Approximate.UseVisualStyleBackColor = True
        '
        'Grp_SoundExDupOpt
        '
        Me.Grp_SoundExDupOpt.Controls.Add(Me.Label15)
        Me.Grp_SoundExDupOpt.Controls.Add(Me.Rb_Summary)
        Me.Grp_SoundExDupOpt.Controls.Add(Me.Rb_Details)
        Me.Grp_SoundExDupOpt.Location = New System.Drawing.Point(19, 331)
        Me.Grp_SoundExDupOpt.Name = "Grp_SoundExDupOpt"
        Me.Grp_SoundExDupOpt.Size = New System.Drawing.Size(324, 44)
        Me.Grp_SoundExDupOpt.TabIndex = 12
        Me.Grp_SoundExDupOpt.TabStop = False
        Me.Grp_SoundExDupOpt.Text = "Soundex Duplicate Option :"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Blue
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(6, 19)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(47, 13)
        Me.Label15.TabIndex = 42
        Me.Label15.Text = "STEP 5:"
        '
        'Rb_Summary
        '
        Me.Rb_Summary.AutoSize = True
        Me.Rb_Summary.Checked = True
        Me.Rb_Summary.Location = New System.Drawing.Point(195, 18)
        Me.Rb_Summary.Name = "Rb_Summary"
        Me.Rb_Summary.Size = New System.Drawing.Size(68, 17)
        Me.Rb_Summary.TabIndex = 1
        Me.Rb_Summary.TabStop = True
        Me.Rb_Summary.Text = "Summary"
        Me.Rb_Summary.UseVisualStyleBackColor = True
        '
        'Rb_Details
        '
        Me.Rb_Details.AutoSize = True
        Me.Rb_Details.Location = New System.Drawing.Point(72, 18)
        Me.Rb_Details.Name = "Rb_Details"
        Me.Rb_Details.Size = New System.Drawing.Size(57, 17)
        Me.Rb_Details.TabIndex = 0
        Me.Rb_Details.Text = "Details"
        Me.Rb_Details.UseVisualStyleBackColor = True
        '
        'Grp_Show
        '
        Me.Grp_Show.Controls.Add(Me.Label14)
        Me.Grp_Show.Controls.Add(Me.Rb_SoundExDup)
        Me.Grp_Show.Controls.Add(Me.Rb_SoundExStr)
        Me.Grp_Show.Location = New System.Drawing.Point(19, 287)
        Me.Grp_Show.Name = "Grp_Show"
        Me.Grp_Show.Size = New System.Drawing.Size(324, 44)
        Me.Grp_Show.TabIndex = 9
        Me.Grp_Show.TabStop = False
        Me.Grp_Show.Text = "Display :"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(6, 19)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 13)
        Me.Label14.TabIndex = 42
        Me.Label14.Text = "STEP 4:"
        '
        'Rb_SoundExDup
        '
        Me.Rb_SoundExDup.AutoSize = True
        Me.Rb_SoundExDup.Checked = True
        Me.Rb_SoundExDup.Location = New System.Drawing.Point(72, 19)
        Me.Rb_SoundExDup.Name = "Rb_SoundExDup"
        Me.Rb_SoundExDup.Size = New System.Drawing.Size(75, 17)
        Me.Rb_SoundExDup.TabIndex = 1
        Me.Rb_SoundExDup.TabStop = True
        Me.Rb_SoundExDup.Text = "Duplicates"
        Me.Rb_SoundExDup.UseVisualStyleBackColor = True
        '
        'Rb_SoundExStr
        '
        Me.Rb_SoundExStr.AutoSize = True
        Me.Rb_SoundExStr.Location = New System.Drawing.Point(195, 19)
        Me.Rb_SoundExStr.Name = "Rb_SoundExStr"
        Me.Rb_SoundExStr.Size = New System.Drawing.Size(36, 17)
        Me.Rb_SoundExStr.TabIndex = 0
        Me.Rb_SoundExStr.Text = "All"
        Me.Rb_SoundExStr.UseVisualStyleBackColor = True
        '
        'Grp_SelectOption
        '
        Me.Grp_SelectOption.Controls.Add(Me.Label12)
        Me.Grp_SelectOption.Controls.Add(Me.Rb_DefaultSelection)
        Me.Grp_SelectOption.Controls.Add(Me.Rb_Usertext)
        Me.Grp_SelectOption.Location = New System.Drawing.Point(19, 8)
        Me.Grp_SelectOption.Name = "Grp_SelectOption"
        Me.Grp_SelectOption.Size = New System.Drawing.Size(324, 38)
        Me.Grp_SelectOption.TabIndex = 9
        Me.Grp_SelectOption.TabStop = False
        Me.Grp_SelectOption.Text = "Select Option :"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(6, 18)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 13)
        Me.Label12.TabIndex = 42
        Me.Label12.Text = "STEP 1:"
        '
        'Rb_DefaultSelection
        '
        Me.Rb_DefaultSelection.AutoSize = True
        Me.Rb_DefaultSelection.Checked = True
        Me.Rb_DefaultSelection.Location = New System.Drawing.Point(67, 16)
        Me.Rb_DefaultSelection.Name = "Rb_DefaultSelection"
        Me.Rb_DefaultSelection.Size = New System.Drawing.Size(60, 17)
        Me.Rb_DefaultSelection.TabIndex = 0
        Me.Rb_DefaultSelection.TabStop = True
        Me.Rb_DefaultSelection.Text = "Column"
        Me.Rb_DefaultSelection.UseVisualStyleBackColor = True
        '
        'Rb_Usertext
        '
        Me.Rb_Usertext.AutoSize = True
        Me.Rb_Usertext.Location = New System.Drawing.Point(170, 16)
        Me.Rb_Usertext.Name = "Rb_Usertext"
        Me.Rb_Usertext.Size = New System.Drawing.Size(108, 17)
        Me.Rb_Usertext.TabIndex = 1
        Me.Rb_Usertext.Text = "Search in Column"
        Me.Rb_Usertext.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Rb_SoundEx_FullString)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Rb_SoundEx_Normal)
        Me.GroupBox2.Location = New System.Drawing.Point(19, 112)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(324, 38)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "SoundEx :"
        '
        'Rb_SoundEx_FullString
        '
        Me.Rb_SoundEx_FullString.AutoSize = True
        Me.Rb_SoundEx_FullString.Location = New System.Drawing.Point(195, 15)
        Me.Rb_SoundEx_FullString.Name = "Rb_SoundEx_FullString"
        Me.Rb_SoundEx_FullString.Size = New System.Drawing.Size(71, 17)
        Me.Rb_SoundEx_FullString.TabIndex = 44
        Me.Rb_SoundEx_FullString.TabStop = True
        Me.Rb_SoundEx_FullString.Text = "Full String"
        Me.Rb_SoundEx_FullString.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(6, 15)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 43
        Me.Label11.Text = "STEP 3:"
        '
        'Rb_SoundEx_Normal
        '
        Me.Rb_SoundEx_Normal.AutoSize = True
        Me.Rb_SoundEx_Normal.Checked = True
        Me.Rb_SoundEx_Normal.Location = New System.Drawing.Point(72, 15)
        Me.Rb_SoundEx_Normal.Name = "Rb_SoundEx_Normal"
        Me.Rb_SoundEx_Normal.Size = New System.Drawing.Size(58, 17)
        Me.Rb_SoundEx_Normal.TabIndex = 43
        Me.Rb_SoundEx_Normal.TabStop = True
        Me.Rb_SoundEx_Normal.Text = "Normal"
        Me.Rb_SoundEx_Normal.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Chlb_IgnoreTxt)
        Me.GroupBox6.Controls.Add(Me.Label22)
        Me.GroupBox6.Controls.Add(Me.Rb_SoundEx_Others)
        Me.GroupBox6.Controls.Add(Me.Rb_SoundEx_Ignore)
        Me.GroupBox6.Controls.Add(Me.Txt_Others)
        Me.GroupBox6.Location = New System.Drawing.Point(19, 151)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(324, 136)
        Me.GroupBox6.TabIndex = 15
        Me.GroupBox6.TabStop = False
        '
        'Chlb_IgnoreTxt
        '
        Me.Chlb_IgnoreTxt.CheckOnClick = True
        Me.Chlb_IgnoreTxt.Enabled = False
        Me.Chlb_IgnoreTxt.FormattingEnabled = True
        Me.Chlb_IgnoreTxt.Items.AddRange(New Object() {"Mr ", "Mr. ", "Mrs ", "Mrs. ", "Ms ", "Ms. ", "Smt ", "Smt. ", "Sri ", "Sri. "})
        Me.Chlb_IgnoreTxt.Location = New System.Drawing.Point(135, 10)
        Me.Chlb_IgnoreTxt.Margin = New System.Windows.Forms.Padding(2)
        Me.Chlb_IgnoreTxt.Name = "Chlb_IgnoreTxt"
        Me.Chlb_IgnoreTxt.Size = New System.Drawing.Size(168, 79)
        Me.Chlb_IgnoreTxt.TabIndex = 52
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.Blue
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(100, 120)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(217, 13)
        Me.Label22.TabIndex = 51
        Me.Label22.Text = "*Use ,(comma) to add multiple text to remove"
        '
        'Rb_SoundEx_Others
        '
        Me.Rb_SoundEx_Others.AutoSize = True
        Me.Rb_SoundEx_Others.Location = New System.Drawing.Point(72, 100)
        Me.Rb_SoundEx_Others.Name = "Rb_SoundEx_Others"
        Me.Rb_SoundEx_Others.Size = New System.Drawing.Size(56, 17)
        Me.Rb_SoundEx_Others.TabIndex = 50
        Me.Rb_SoundEx_Others.TabStop = True
        Me.Rb_SoundEx_Others.Text = "Others"
        Me.Rb_SoundEx_Others.UseVisualStyleBackColor = True
        '
        'Rb_SoundEx_Ignore
        '
        Me.Rb_SoundEx_Ignore.AutoSize = True
        Me.Rb_SoundEx_Ignore.Location = New System.Drawing.Point(72, 10)
        Me.Rb_SoundEx_Ignore.Name = "Rb_SoundEx_Ignore"
        Me.Rb_SoundEx_Ignore.Size = New System.Drawing.Size(55, 17)
        Me.Rb_SoundEx_Ignore.TabIndex = 49
        Me.Rb_SoundEx_Ignore.TabStop = True
        Me.Rb_SoundEx_Ignore.Text = "Ignore"
        Me.Rb_SoundEx_Ignore.UseVisualStyleBackColor = True
        '
        'Txt_Others
        '
        Me.Txt_Others.Enabled = False
        Me.Txt_Others.Location = New System.Drawing.Point(135, 100)
        Me.Txt_Others.Name = "Txt_Others"
        Me.Txt_Others.Size = New System.Drawing.Size(168, 20)
        Me.Txt_Others.TabIndex = 48
        '
        'Grp_SelectColName
        '
        Me.Grp_SelectColName.Controls.Add(Me.Label13)
        Me.Grp_SelectColName.Controls.Add(Me.Txt_ExactText)
        Me.Grp_SelectColName.Controls.Add(Me.Label4)
        Me.Grp_SelectColName.Controls.Add(Me.Label3)
        Me.Grp_SelectColName.Controls.Add(Me.Cbo_SelectFlds)
        Me.Grp_SelectColName.Location = New System.Drawing.Point(19, 46)
        Me.Grp_SelectColName.Name = "Grp_SelectColName"
        Me.Grp_SelectColName.Size = New System.Drawing.Size(324, 67)
        Me.Grp_SelectColName.TabIndex = 10
        Me.Grp_SelectColName.TabStop = False
        Me.Grp_SelectColName.Text = "Column :"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(6, 18)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 13)
        Me.Label13.TabIndex = 42
        Me.Label13.Text = "STEP 2:"
        '
        'Txt_ExactText
        '
        Me.Txt_ExactText.Location = New System.Drawing.Point(139, 43)
        Me.Txt_ExactText.Name = "Txt_ExactText"
        Me.Txt_ExactText.Size = New System.Drawing.Size(179, 20)
        Me.Txt_ExactText.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(63, 43)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Enter Text :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(56, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Select Field :"
        '
        'Cbo_SelectFlds
        '
        Me.Cbo_SelectFlds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SelectFlds.FormattingEnabled = True
        Me.Cbo_SelectFlds.Location = New System.Drawing.Point(139, 19)
        Me.Cbo_SelectFlds.Name = "Cbo_SelectFlds"
        Me.Cbo_SelectFlds.Size = New System.Drawing.Size(179, 21)
        Me.Cbo_SelectFlds.TabIndex = 7
        '
        'Grp_EnterText
        '
        Me.Grp_EnterText.Controls.Add(Me.Label16)
        Me.Grp_EnterText.Controls.Add(Me.Cbo_UserSelectFld)
        Me.Grp_EnterText.Controls.Add(Me.Label2)
        Me.Grp_EnterText.Controls.Add(Me.Label1)
        Me.Grp_EnterText.Controls.Add(Me.Txt_EnterText)
        Me.Grp_EnterText.Location = New System.Drawing.Point(19, 45)
        Me.Grp_EnterText.Name = "Grp_EnterText"
        Me.Grp_EnterText.Size = New System.Drawing.Size(324, 67)
        Me.Grp_EnterText.TabIndex = 11
        Me.Grp_EnterText.TabStop = False
        Me.Grp_EnterText.Text = "Search in Current Column :"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Blue
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(6, 18)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(47, 13)
        Me.Label16.TabIndex = 43
        Me.Label16.Text = "STEP 2:"
        '
        'Cbo_UserSelectFld
        '
        Me.Cbo_UserSelectFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_UserSelectFld.FormattingEnabled = True
        Me.Cbo_UserSelectFld.Location = New System.Drawing.Point(130, 21)
        Me.Cbo_UserSelectFld.Name = "Cbo_UserSelectFld"
        Me.Cbo_UserSelectFld.Size = New System.Drawing.Size(189, 21)
        Me.Cbo_UserSelectFld.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(63, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Enter Text :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(57, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Select Field :"
        '
        'Txt_EnterText
        '
        Me.Txt_EnterText.Location = New System.Drawing.Point(130, 45)
        Me.Txt_EnterText.Name = "Txt_EnterText"
        Me.Txt_EnterText.Size = New System.Drawing.Size(189, 20)
        Me.Txt_EnterText.TabIndex = 12
        '
        'Group
        '
        Me.Group.AccessibleName = "tabCtrlGroup"
        Me.Group.BackColor = System.Drawing.SystemColors.Control
        Me.Group.Controls.Add(Me.GroupBox7)
        Me.Group.Controls.Add(Me.GroupBox3)
        Me.Group.Controls.Add(Me.GroupBox5)
        Me.Group.Controls.Add(Me.GroupBox4)
        Me.Group.Controls.Add(Me.GroupBox1)
        Me.Group.Controls.Add(Me.Grp_SL_Def_Select)
        Me.Group.Controls.Add(Me.Grp_SL_UserText)
        Me.Group.Location = New System.Drawing.Point(4, 27)
        Me.Group.Name = "Group"
        Me.Group.Padding = New System.Windows.Forms.Padding(3)
        Me.Group.Size = New System.Drawing.Size(359, 417)
        Me.Group.TabIndex = 1
        Me.Group.Text = "SoundsLike"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Chlb_IgnoreText)
        Me.GroupBox7.Controls.Add(Me.Label23)
        Me.GroupBox7.Controls.Add(Me.Rb_SoundsLike_Others)
        Me.GroupBox7.Controls.Add(Me.Rb_SoundsLike_Ignore)
        Me.GroupBox7.Controls.Add(Me.Txt_SL_Others)
        Me.GroupBox7.Controls.Add(Me.Chk_Difference)
        Me.GroupBox7.Location = New System.Drawing.Point(16, 190)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(332, 149)
        Me.GroupBox7.TabIndex = 53
        Me.GroupBox7.TabStop = False
        '
        'Chlb_IgnoreText
        '
        Me.Chlb_IgnoreText.CheckOnClick = True
        Me.Chlb_IgnoreText.Enabled = False
        Me.Chlb_IgnoreText.FormattingEnabled = True
        Me.Chlb_IgnoreText.Items.AddRange(New Object() {"Mr ", "Mr. ", "Mrs ", "Mrs. ", "Ms ", "Ms. ", "Smt ", "Smt. ", "Sri ", "Sri. "})
        Me.Chlb_IgnoreText.Location = New System.Drawing.Point(136, 11)
        Me.Chlb_IgnoreText.Margin = New System.Windows.Forms.Padding(2)
        Me.Chlb_IgnoreText.Name = "Chlb_IgnoreText"
        Me.Chlb_IgnoreText.Size = New System.Drawing.Size(168, 94)
        Me.Chlb_IgnoreText.TabIndex = 56
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.Blue
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(101, 133)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(217, 13)
        Me.Label23.TabIndex = 55
        Me.Label23.Text = "*Use ,(comma) to add multiple text to remove"
        '
        'Rb_SoundsLike_Others
        '
        Me.Rb_SoundsLike_Others.AutoSize = True
        Me.Rb_SoundsLike_Others.Location = New System.Drawing.Point(72, 112)
        Me.Rb_SoundsLike_Others.Name = "Rb_SoundsLike_Others"
        Me.Rb_SoundsLike_Others.Size = New System.Drawing.Size(56, 17)
        Me.Rb_SoundsLike_Others.TabIndex = 54
        Me.Rb_SoundsLike_Others.TabStop = True
        Me.Rb_SoundsLike_Others.Text = "Others"
        Me.Rb_SoundsLike_Others.UseVisualStyleBackColor = True
        '
        'Rb_SoundsLike_Ignore
        '
        Me.Rb_SoundsLike_Ignore.AutoSize = True
        Me.Rb_SoundsLike_Ignore.Location = New System.Drawing.Point(72, 11)
        Me.Rb_SoundsLike_Ignore.Name = "Rb_SoundsLike_Ignore"
        Me.Rb_SoundsLike_Ignore.Size = New System.Drawing.Size(55, 17)
        Me.Rb_SoundsLike_Ignore.TabIndex = 53
        Me.Rb_SoundsLike_Ignore.TabStop = True
        Me.Rb_SoundsLike_Ignore.Text = "Ignore"
        Me.Rb_SoundsLike_Ignore.UseVisualStyleBackColor = True
        '
        'Txt_SL_Others
        '
        Me.Txt_SL_Others.Enabled = False
        Me.Txt_SL_Others.Location = New System.Drawing.Point(136, 114)
        Me.Txt_SL_Others.Name = "Txt_SL_Others"
        Me.Txt_SL_Others.Size = New System.Drawing.Size(168, 20)
        Me.Txt_SL_Others.TabIndex = 52
        '
        'Chk_Difference
        '
        Me.Chk_Difference.AutoSize = True
        Me.Chk_Difference.Location = New System.Drawing.Point(12, 66)
        Me.Chk_Difference.Name = "Chk_Difference"
        Me.Chk_Difference.Size = New System.Drawing.Size(105, 17)
        Me.Chk_Difference.TabIndex = 14
        Me.Chk_Difference.Text = "Show Difference"
        Me.Chk_Difference.UseVisualStyleBackColor = True
        Me.Chk_Difference.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Rb_SoundsLike_FullString)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Rb_SoundsLike_Normal)
        Me.GroupBox3.Location = New System.Drawing.Point(15, 150)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(333, 40)
        Me.GroupBox3.TabIndex = 20
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "SoundEx :"
        '
        'Rb_SoundsLike_FullString
        '
        Me.Rb_SoundsLike_FullString.AutoSize = True
        Me.Rb_SoundsLike_FullString.Location = New System.Drawing.Point(196, 16)
        Me.Rb_SoundsLike_FullString.Name = "Rb_SoundsLike_FullString"
        Me.Rb_SoundsLike_FullString.Size = New System.Drawing.Size(71, 17)
        Me.Rb_SoundsLike_FullString.TabIndex = 45
        Me.Rb_SoundsLike_FullString.TabStop = True
        Me.Rb_SoundsLike_FullString.Text = "Full String"
        Me.Rb_SoundsLike_FullString.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.Blue
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(6, 16)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(47, 13)
        Me.Label21.TabIndex = 43
        Me.Label21.Text = "STEP 3:"
        '
        'Rb_SoundsLike_Normal
        '
        Me.Rb_SoundsLike_Normal.AutoSize = True
        Me.Rb_SoundsLike_Normal.Checked = True
        Me.Rb_SoundsLike_Normal.Location = New System.Drawing.Point(73, 16)
        Me.Rb_SoundsLike_Normal.Name = "Rb_SoundsLike_Normal"
        Me.Rb_SoundsLike_Normal.Size = New System.Drawing.Size(58, 17)
        Me.Rb_SoundsLike_Normal.TabIndex = 44
        Me.Rb_SoundsLike_Normal.TabStop = True
        Me.Rb_SoundsLike_Normal.Text = "Normal"
        Me.Rb_SoundsLike_Normal.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.Rb_Cellwise)
        Me.GroupBox5.Controls.Add(Me.Rb_Columnwise)
        Me.GroupBox5.Location = New System.Drawing.Point(16, 341)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(332, 41)
        Me.GroupBox5.TabIndex = 19
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Comparison :"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.Blue
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(9, 20)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(47, 13)
        Me.Label18.TabIndex = 43
        Me.Label18.Text = "STEP 4:"
        '
        'Rb_Cellwise
        '
        Me.Rb_Cellwise.AutoSize = True
        Me.Rb_Cellwise.Checked = True
        Me.Rb_Cellwise.Location = New System.Drawing.Point(72, 18)
        Me.Rb_Cellwise.Name = "Rb_Cellwise"
        Me.Rb_Cellwise.Size = New System.Drawing.Size(66, 17)
        Me.Rb_Cellwise.TabIndex = 20
        Me.Rb_Cellwise.TabStop = True
        Me.Rb_Cellwise.Text = "Cell-wise"
        Me.Rb_Cellwise.UseVisualStyleBackColor = True
        '
        'Rb_Columnwise
        '
        Me.Rb_Columnwise.AutoSize = True
        Me.Rb_Columnwise.Location = New System.Drawing.Point(195, 18)
        Me.Rb_Columnwise.Name = "Rb_Columnwise"
        Me.Rb_Columnwise.Size = New System.Drawing.Size(84, 17)
        Me.Rb_Columnwise.TabIndex = 21
        Me.Rb_Columnwise.Text = "Column-wise"
        Me.Rb_Columnwise.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Rb_SL_Exact)
        Me.GroupBox4.Controls.Add(Me.Rb_SL_Approximate)
        Me.GroupBox4.Location = New System.Drawing.Point(15, 382)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(333, 38)
        Me.GroupBox4.TabIndex = 18
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Display Option :"
        Me.GroupBox4.Visible = False
        '
        'Rb_SL_Exact
        '
        Me.Rb_SL_Exact.AutoSize = True
        Me.Rb_SL_Exact.Location = New System.Drawing.Point(195, 15)
        Me.Rb_SL_Exact.Name = "Rb_SL_Exact"
        Me.Rb_SL_Exact.Size = New System.Drawing.Size(52, 17)
        Me.Rb_SL_Exact.TabIndex = 9
        Me.Rb_SL_Exact.Text = "Exact"
        Me.Rb_SL_Exact.UseVisualStyleBackColor = True
        '
        'Rb_SL_Approximate
        '
        Me.Rb_SL_Approximate.AutoSize = True
        Me.Rb_SL_Approximate.Checked = True
        Me.Rb_SL_Approximate.Location = New System.Drawing.Point(72, 15)
        Me.Rb_SL_Approximate.Name = "Rb_SL_Approximate"
        Me.Rb_SL_Approximate.Size = New System.Drawing.Size(83, 17)
        Me.Rb_SL_Approximate.TabIndex = 10
        Me.Rb_SL_Approximate.TabStop = True
        Me.Rb_SL_Approximate.Text = "Approximate"
        Me.Rb_SL_Approximate.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Rb_SL_DefaultSelection)
        Me.GroupBox1.Controls.Add(Me.Rb_SL_Usertext)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(332, 46)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Option :"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.Blue
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(9, 18)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(47, 13)
        Me.Label17.TabIndex = 43
        Me.Label17.Text = "STEP 1:"
        '
        'Rb_SL_DefaultSelection
        '
        Me.Rb_SL_DefaultSelection.AutoSize = True
        Me.Rb_SL_DefaultSelection.Checked = True
        Me.Rb_SL_DefaultSelection.Location = New System.Drawing.Point(67, 16)
        Me.Rb_SL_DefaultSelection.Name = "Rb_SL_DefaultSelection"
        Me.Rb_SL_DefaultSelection.Size = New System.Drawing.Size(65, 17)
        Me.Rb_SL_DefaultSelection.TabIndex = 0
        Me.Rb_SL_DefaultSelection.TabStop = True
        Me.Rb_SL_DefaultSelection.Text = "Columns"
        Me.Rb_SL_DefaultSelection.UseVisualStyleBackColor = True
        '
        'Rb_SL_Usertext
        '
        Me.Rb_SL_Usertext.AutoSize = True
        Me.Rb_SL_Usertext.Location = New System.Drawing.Point(165, 16)
        Me.Rb_SL_Usertext.Name = "Rb_SL_Usertext"
        Me.Rb_SL_Usertext.Size = New System.Drawing.Size(113, 17)
        Me.Rb_SL_Usertext.TabIndex = 1
        Me.Rb_SL_Usertext.Text = "Search in Columns"
        Me.Rb_SL_Usertext.UseVisualStyleBackColor = True
        '
        'Grp_SL_Def_Select
        '
        Me.Grp_SL_Def_Select.Controls.Add(Me.Label19)
        Me.Grp_SL_Def_Select.Controls.Add(Me.Label10)
        Me.Grp_SL_Def_Select.Controls.Add(Me.Cbo_Def_SecFld)
        Me.Grp_SL_Def_Select.Controls.Add(Me.Txt_SL_ExactText)
        Me.Grp_SL_Def_Select.Controls.Add(Me.Label5)
        Me.Grp_SL_Def_Select.Controls.Add(Me.Label6)
        Me.Grp_SL_Def_Select.Controls.Add(Me.Cbo_Def_PriFld)
        Me.Grp_SL_Def_Select.Location = New System.Drawing.Point(16, 54)
        Me.Grp_SL_Def_Select.Name = "Grp_SL_Def_Select"
        Me.Grp_SL_Def_Select.Size = New System.Drawing.Size(332, 96)
        Me.Grp_SL_Def_Select.TabIndex = 16
        Me.Grp_SL_Def_Select.TabStop = False
        Me.Grp_SL_Def_Select.Text = "Columns :"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.Blue
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(9, 19)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(47, 13)
        Me.Label19.TabIndex = 43
        Me.Label19.Text = "STEP 2:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(45, 45)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(89, 13)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Secondary Field :"
        '
        'Cbo_Def_SecFld
        '
        Me.Cbo_Def_SecFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Def_SecFld.FormattingEnabled = True
        Me.Cbo_Def_SecFld.Location = New System.Drawing.Point(141, 43)
        Me.Cbo_Def_SecFld.Name = "Cbo_Def_SecFld"
        Me.Cbo_Def_SecFld.Size = New System.Drawing.Size(179, 21)
        Me.Cbo_Def_SecFld.TabIndex = 11
        '
        'Txt_SL_ExactText
        '
        Me.Txt_SL_ExactText.Location = New System.Drawing.Point(141, 69)
        Me.Txt_SL_ExactText.Name = "Txt_SL_ExactText"
        Me.Txt_SL_ExactText.Size = New System.Drawing.Size(179, 20)
        Me.Txt_SL_ExactText.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(71, 69)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Enter Text :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(61, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 13)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Primary Field :"
        '
        'Cbo_Def_PriFld
        '
        Me.Cbo_Def_PriFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Def_PriFld.FormattingEnabled = True
        Me.Cbo_Def_PriFld.Location = New System.Drawing.Point(141, 17)
        Me.Cbo_Def_PriFld.Name = "Cbo_Def_PriFld"
        Me.Cbo_Def_PriFld.Size = New System.Drawing.Size(179, 21)
        Me.Cbo_Def_PriFld.TabIndex = 7
        '
        'Grp_SL_UserText
        '
        Me.Grp_SL_UserText.Controls.Add(Me.Label20)
        Me.Grp_SL_UserText.Controls.Add(Me.Cbo_User_SecFld)
        Me.Grp_SL_UserText.Controls.Add(Me.Label9)
        Me.Grp_SL_UserText.Controls.Add(Me.Cbo_User_PriFld)
        Me.Grp_SL_UserText.Controls.Add(Me.Label7)
        Me.Grp_SL_UserText.Controls.Add(Me.Label8)
        Me.Grp_SL_UserText.Controls.Add(Me.Txt_SL_EnterText)
        Me.Grp_SL_UserText.Location = New System.Drawing.Point(16, 54)
        Me.Grp_SL_UserText.Name = "Grp_SL_UserText"
        Me.Grp_SL_UserText.Size = New System.Drawing.Size(332, 96)
        Me.Grp_SL_UserText.TabIndex = 17
        Me.Grp_SL_UserText.TabStop = False
        Me.Grp_SL_UserText.Text = "Search in Selected Columns :"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.Blue
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(9, 19)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(47, 13)
        Me.Label20.TabIndex = 44
        Me.Label20.Text = "STEP 2:"
        '
        'Cbo_User_SecFld
        '
        Me.Cbo_User_SecFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_User_SecFld.FormattingEnabled = True
        Me.Cbo_User_SecFld.Location = New System.Drawing.Point(136, 45)
        Me.Cbo_User_SecFld.Name = "Cbo_User_SecFld"
        Me.Cbo_User_SecFld.Size = New System.Drawing.Size(189, 21)
        Me.Cbo_User_SecFld.TabIndex = 16
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(41, 45)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(89, 13)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Secondary Field :"
        '
        'Cbo_User_PriFld
        '
        Me.Cbo_User_PriFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_User_PriFld.FormattingEnabled = True
        Me.Cbo_User_PriFld.Location = New System.Drawing.Point(136, 19)
        Me.Cbo_User_PriFld.Name = "Cbo_User_PriFld"
        Me.Cbo_User_PriFld.Size = New System.Drawing.Size(189, 21)
        Me.Cbo_User_PriFld.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(68, 71)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Enter Text :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(57, 19)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 13)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Primary Field :"
        '
        'Txt_SL_EnterText
        '
        Me.Txt_SL_EnterText.Location = New System.Drawing.Point(136, 71)
        Me.Txt_SL_EnterText.Name = "Txt_SL_EnterText"
        Me.Txt_SL_EnterText.Size = New System.Drawing.Size(189, 20)
        Me.Txt_SL_EnterText.TabIndex = 12
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        Me.Grp_ResultOption.Location = New System.Drawing.Point(8, 453)
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.Size = New System.Drawing.Size(360, 31)
        Me.Grp_ResultOption.TabIndex = 50
        Me.Grp_ResultOption.TabStop = False
        '
        'Rb_ExcelSheet
        '
        Me.Rb_ExcelSheet.AutoSize = True
        Me.Rb_ExcelSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExcelSheet.Location = New System.Drawing.Point(214, 9)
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
        Me.Rb_ResultForm.Location = New System.Drawing.Point(91, 9)
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.Size = New System.Drawing.Size(81, 17)
        Me.Rb_ResultForm.TabIndex = 0
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.Text = "Result Form"
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(87, 487)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 51
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_SoundEx
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(374, 511)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Grp_ResultOption)
        Me.Controls.Add(Me.tabDataTopLast)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.Btn_Help)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_SoundEx"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Soundex / SoundsLike"
        Me.tabDataTopLast.ResumeLayout(False)
        Me.TopLast.ResumeLayout(False)
        Me.Grp_DisplayOption.ResumeLayout(False)
        Me.Grp_DisplayOption.PerformLayout()
        Me.Grp_SoundExDupOpt.ResumeLayout(False)
        Me.Grp_SoundExDupOpt.PerformLayout()
        Me.Grp_Show.ResumeLayout(False)
        Me.Grp_Show.PerformLayout()
        Me.Grp_SelectOption.ResumeLayout(False)
        Me.Grp_SelectOption.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.Grp_SelectColName.ResumeLayout(False)
        Me.Grp_SelectColName.PerformLayout()
        Me.Grp_EnterText.ResumeLayout(False)
        Me.Grp_EnterText.PerformLayout()
        Me.Group.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Grp_SL_Def_Select.ResumeLayout(False)
        Me.Grp_SL_Def_Select.PerformLayout()
        Me.Grp_SL_UserText.ResumeLayout(False)
        Me.Grp_SL_UserText.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Ok As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents tabDataTopLast As System.Windows.Forms.CustomTabControl
    Friend WithEvents TopLast As System.Windows.Forms.TabPage
    Friend WithEvents Group As System.Windows.Forms.TabPage
    Friend WithEvents Grp_SelectOption As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_DefaultSelection As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Usertext As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_EnterText As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_SelectColName As System.Windows.Forms.GroupBox
    Friend WithEvents Cbo_SelectFlds As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_EnterText As System.Windows.Forms.TextBox
    Friend WithEvents Grp_Show As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_SoundExDupOpt As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Summary As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Details As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_DisplayOption As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Exact As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Approximate As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SoundExDup As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SoundExStr As System.Windows.Forms.RadioButton
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Cbo_UserSelectFld As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Txt_ExactText As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Chk_Difference As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_SL_DefaultSelection As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SL_Usertext As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_SL_Exact As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SL_Approximate As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_SL_UserText As System.Windows.Forms.GroupBox
    Friend WithEvents Cbo_User_PriFld As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Txt_SL_EnterText As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_SL_Def_Select As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_SL_ExactText As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Def_PriFld As System.Windows.Forms.ComboBox
    Friend WithEvents Rb_Cellwise As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Columnwise As System.Windows.Forms.RadioButton
    Friend WithEvents Cbo_User_SecFld As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Def_SecFld As System.Windows.Forms.ComboBox
    Friend WithEvents Grp_ResultOption As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExcelSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ResultForm As System.Windows.Forms.RadioButton
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Rb_SoundEx_FullString As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SoundEx_Normal As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SoundsLike_FullString As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SoundsLike_Normal As System.Windows.Forms.RadioButton
    Friend WithEvents Txt_Others As System.Windows.Forms.TextBox
    Friend WithEvents Txt_SL_Others As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_SoundEx_Others As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SoundEx_Ignore As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SoundsLike_Others As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SoundsLike_Ignore As System.Windows.Forms.RadioButton
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Chlb_IgnoreTxt As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chlb_IgnoreText As System.Windows.Forms.CheckedListBox

End Class
