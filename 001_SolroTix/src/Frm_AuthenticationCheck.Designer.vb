Partial Class Frm_AuthenticationCheck
    Inherits System.Windows.Forms.Form

    'The layout is written in code (no .resx): every control is created and placed here.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tabCtrlAppend = New System.Windows.Forms.CustomTabControl()
        Me.SelectFile = New System.Windows.Forms.TabPage()
        Me.MulWorkBook = New System.Windows.Forms.TabPage()
        Me.ConditionRange = New System.Windows.Forms.TabPage()
        Me.GrpBoxJoinFiles = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblPrimaryFile = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblSecondaryFile = New System.Windows.Forms.Label()
        Me.CboAuthPriFile = New System.Windows.Forms.ComboBox()
        Me.CboAuthSecFile = New System.Windows.Forms.ComboBox()
        Me.grpStep1 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lstAuthPriFlds = New System.Windows.Forms.ListBox()
        Me.CboString = New System.Windows.Forms.ComboBox()
        Me.lstAuthSecFlds = New System.Windows.Forms.ListBox()
        Me.lstAuthMatchingFlds = New System.Windows.Forms.ListBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.GrpBoxSelectMatchingFields = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lstAuthNumPriFlds = New System.Windows.Forms.ListBox()
        Me.CboInteger = New System.Windows.Forms.ComboBox()
        Me.lstAuthSecNumFlds = New System.Windows.Forms.ListBox()
        Me.lstAuthMatchingNumFlds = New System.Windows.Forms.ListBox()
        Me.btnNumRemove = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Cbo_MultipleWorkbook = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CboAuthPriFile1 = New System.Windows.Forms.ComboBox()
        Me.CboAuthSecFile1 = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lstAuthPriFlds1 = New System.Windows.Forms.ListBox()
        Me.CboString1 = New System.Windows.Forms.ComboBox()
        Me.lstAuthSecFlds1 = New System.Windows.Forms.ListBox()
        Me.lstAuthMatchingFlds1 = New System.Windows.Forms.ListBox()
        Me.btnRemove1 = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lstAuthNumPriFlds1 = New System.Windows.Forms.ListBox()
        Me.CboInteger1 = New System.Windows.Forms.ComboBox()
        Me.lstAuthSecNumFlds1 = New System.Windows.Forms.ListBox()
        Me.lstAuthMatchingNumFlds1 = New System.Windows.Forms.ListBox()
        Me.btnNumRemove1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Cbo_PriFld = New System.Windows.Forms.ComboBox()
        Me.Cbo_SecFld = New System.Windows.Forms.ComboBox()
        Me.Lst_Pri_Fld = New System.Windows.Forms.ListBox()
        Me.Lst_Sec_Fld = New System.Windows.Forms.ListBox()
        Me.Chk_Pri_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_Sec_SelectAll = New System.Windows.Forms.CheckBox()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        'Columns and components
        Me.SuspendLayout()
        '
        'tabCtrlAppend
        '
        Me.tabCtrlAppend.Name = "tabCtrlAppend"
        Me.tabCtrlAppend.Location = New System.Drawing.Point(3, 3)
        Me.tabCtrlAppend.Size = New System.Drawing.Size(484, 500)
        '
        'SelectFile
        '
        Me.SelectFile.Name = "SelectFile"
        Me.SelectFile.Text = "Input"
        Me.tabCtrlAppend.Controls.Add(Me.SelectFile)
        '
        'MulWorkBook
        '
        Me.MulWorkBook.Name = "MulWorkBook"
        Me.MulWorkBook.Text = "Multiple Workbooks"
        Me.tabCtrlAppend.Controls.Add(Me.MulWorkBook)
        '
        'ConditionRange
        '
        Me.ConditionRange.Name = "ConditionRange"
        Me.ConditionRange.Text = "Select Fields"
        Me.tabCtrlAppend.Controls.Add(Me.ConditionRange)
        '
        'GrpBoxJoinFiles
        '
        Me.GrpBoxJoinFiles.Name = "GrpBoxJoinFiles"
        Me.GrpBoxJoinFiles.Text = ""
        Me.GrpBoxJoinFiles.Location = New System.Drawing.Point(3, 2)
        Me.GrpBoxJoinFiles.Size = New System.Drawing.Size(455, 465)
        Me.SelectFile.Controls.Add(Me.GrpBoxJoinFiles)
        '
        'Label9
        '
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "STEP 1:"
        Me.Label9.Location = New System.Drawing.Point(23, 8)
        Me.Label9.Size = New System.Drawing.Size(50, 18)
        Me.Label9.AutoSize = False
        Me.GrpBoxJoinFiles.Controls.Add(Me.Label9)
        '
        'lblPrimaryFile
        '
        Me.lblPrimaryFile.Name = "lblPrimaryFile"
        Me.lblPrimaryFile.Text = "Pri&mary File"
        Me.lblPrimaryFile.Location = New System.Drawing.Point(93, 8)
        Me.lblPrimaryFile.Size = New System.Drawing.Size(80, 18)
        Me.lblPrimaryFile.AutoSize = False
        Me.GrpBoxJoinFiles.Controls.Add(Me.lblPrimaryFile)
        '
        'Label10
        '
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "STEP 2:"
        Me.Label10.Location = New System.Drawing.Point(285, 8)
        Me.Label10.Size = New System.Drawing.Size(50, 18)
        Me.Label10.AutoSize = False
        Me.GrpBoxJoinFiles.Controls.Add(Me.Label10)
        '
        'lblSecondaryFile
        '
        Me.lblSecondaryFile.Name = "lblSecondaryFile"
        Me.lblSecondaryFile.Text = "Seco&ndary File"
        Me.lblSecondaryFile.Location = New System.Drawing.Point(353, 8)
        Me.lblSecondaryFile.Size = New System.Drawing.Size(90, 18)
        Me.lblSecondaryFile.AutoSize = False
        Me.GrpBoxJoinFiles.Controls.Add(Me.lblSecondaryFile)
        '
        'CboAuthPriFile
        '
        Me.CboAuthPriFile.Name = "CboAuthPriFile"
        Me.CboAuthPriFile.Location = New System.Drawing.Point(26, 32)
        Me.CboAuthPriFile.Size = New System.Drawing.Size(150, 21)
        Me.CboAuthPriFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GrpBoxJoinFiles.Controls.Add(Me.CboAuthPriFile)
        '
        'CboAuthSecFile
        '
        Me.CboAuthSecFile.Name = "CboAuthSecFile"
        Me.CboAuthSecFile.Location = New System.Drawing.Point(280, 32)
        Me.CboAuthSecFile.Size = New System.Drawing.Size(150, 21)
        Me.CboAuthSecFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GrpBoxJoinFiles.Controls.Add(Me.CboAuthSecFile)
        '
        'grpStep1
        '
        Me.grpStep1.Name = "grpStep1"
        Me.grpStep1.Text = "Select Condition 1"
        Me.grpStep1.Location = New System.Drawing.Point(12, 63)
        Me.grpStep1.Size = New System.Drawing.Size(431, 190)
        Me.GrpBoxJoinFiles.Controls.Add(Me.grpStep1)
        '
        'Label6
        '
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "STEP 3:"
        Me.Label6.Location = New System.Drawing.Point(11, 12)
        Me.Label6.Size = New System.Drawing.Size(50, 18)
        Me.Label6.AutoSize = False
        Me.grpStep1.Controls.Add(Me.Label6)
        '
        'Label7
        '
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "STEP 4:"
        Me.Label7.Location = New System.Drawing.Point(273, 11)
        Me.Label7.Size = New System.Drawing.Size(50, 18)
        Me.Label7.AutoSize = False
        Me.grpStep1.Controls.Add(Me.Label7)
        '
        'Label8
        '
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "STEP 5:"
        Me.Label8.Location = New System.Drawing.Point(196, 46)
        Me.Label8.Size = New System.Drawing.Size(50, 18)
        Me.Label8.AutoSize = False
        Me.grpStep1.Controls.Add(Me.Label8)
        '
        'lstAuthPriFlds
        '
        Me.lstAuthPriFlds.Name = "lstAuthPriFlds"
        Me.lstAuthPriFlds.Location = New System.Drawing.Point(14, 32)
        Me.lstAuthPriFlds.Size = New System.Drawing.Size(150, 95)
        Me.grpStep1.Controls.Add(Me.lstAuthPriFlds)
        '
        'CboString
        '
        Me.CboString.Name = "CboString"
        Me.CboString.Location = New System.Drawing.Point(170, 68)
        Me.CboString.Size = New System.Drawing.Size(92, 21)
        Me.CboString.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboString.Items.AddRange(New Object() {"Equals", "Not Equals", "Like", "Starts with", "Ends with"})
        Me.grpStep1.Controls.Add(Me.CboString)
        '
        'lstAuthSecFlds
        '
        Me.lstAuthSecFlds.Name = "lstAuthSecFlds"
        Me.lstAuthSecFlds.Location = New System.Drawing.Point(268, 32)
        Me.lstAuthSecFlds.Size = New System.Drawing.Size(150, 95)
        Me.grpStep1.Controls.Add(Me.lstAuthSecFlds)
        '
        'lstAuthMatchingFlds
        '
        Me.lstAuthMatchingFlds.Name = "lstAuthMatchingFlds"
        Me.lstAuthMatchingFlds.Location = New System.Drawing.Point(16, 131)
        Me.lstAuthMatchingFlds.Size = New System.Drawing.Size(402, 30)
        Me.grpStep1.Controls.Add(Me.lstAuthMatchingFlds)
        '
        'btnRemove
        '
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.Location = New System.Drawing.Point(16, 163)
        Me.btnRemove.Size = New System.Drawing.Size(81, 22)
        Me.grpStep1.Controls.Add(Me.btnRemove)
        '
        'GrpBoxSelectMatchingFields
        '
        Me.GrpBoxSelectMatchingFields.Name = "GrpBoxSelectMatchingFields"
        Me.GrpBoxSelectMatchingFields.Text = "Select Condition 2"
        Me.GrpBoxSelectMatchingFields.Location = New System.Drawing.Point(12, 258)
        Me.GrpBoxSelectMatchingFields.Size = New System.Drawing.Size(431, 200)
        Me.GrpBoxJoinFiles.Controls.Add(Me.GrpBoxSelectMatchingFields)
        '
        'Label12
        '
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "STEP 6:"
        Me.Label12.Location = New System.Drawing.Point(11, 12)
        Me.Label12.Size = New System.Drawing.Size(50, 18)
        Me.Label12.AutoSize = False
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.Label12)
        '
        'Label13
        '
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "STEP 7:"
        Me.Label13.Location = New System.Drawing.Point(273, 11)
        Me.Label13.Size = New System.Drawing.Size(50, 18)
        Me.Label13.AutoSize = False
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.Label13)
        '
        'Label14
        '
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "STEP 8:"
        Me.Label14.Location = New System.Drawing.Point(196, 59)
        Me.Label14.Size = New System.Drawing.Size(50, 18)
        Me.Label14.AutoSize = False
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.Label14)
        '
        'lstAuthNumPriFlds
        '
        Me.lstAuthNumPriFlds.Name = "lstAuthNumPriFlds"
        Me.lstAuthNumPriFlds.Location = New System.Drawing.Point(16, 32)
        Me.lstAuthNumPriFlds.Size = New System.Drawing.Size(150, 108)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.lstAuthNumPriFlds)
        '
        'CboInteger
        '
        Me.CboInteger.Name = "CboInteger"
        Me.CboInteger.Location = New System.Drawing.Point(172, 82)
        Me.CboInteger.Size = New System.Drawing.Size(92, 21)
        Me.CboInteger.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboInteger.Items.AddRange(New Object() {"=", "<", ">", "<=", ">=", "<>"})
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.CboInteger)
        '
        'lstAuthSecNumFlds
        '
        Me.lstAuthSecNumFlds.Name = "lstAuthSecNumFlds"
        Me.lstAuthSecNumFlds.Location = New System.Drawing.Point(268, 32)
        Me.lstAuthSecNumFlds.Size = New System.Drawing.Size(150, 108)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.lstAuthSecNumFlds)
        '
        'lstAuthMatchingNumFlds
        '
        Me.lstAuthMatchingNumFlds.Name = "lstAuthMatchingNumFlds"
        Me.lstAuthMatchingNumFlds.Location = New System.Drawing.Point(16, 145)
        Me.lstAuthMatchingNumFlds.Size = New System.Drawing.Size(402, 30)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.lstAuthMatchingNumFlds)
        '
        'btnNumRemove
        '
        Me.btnNumRemove.Name = "btnNumRemove"
        Me.btnNumRemove.Text = "Remove"
        Me.btnNumRemove.Location = New System.Drawing.Point(14, 174)
        Me.btnNumRemove.Size = New System.Drawing.Size(66, 22)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.btnNumRemove)
        '
        'GroupBox1
        '
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Text = ""
        Me.GroupBox1.Location = New System.Drawing.Point(3, 2)
        Me.GroupBox1.Size = New System.Drawing.Size(455, 465)
        Me.MulWorkBook.Controls.Add(Me.GroupBox1)
        '
        'Label11
        '
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Secondary Workbook"
        Me.Label11.Location = New System.Drawing.Point(23, 7)
        Me.Label11.Size = New System.Drawing.Size(200, 18)
        Me.Label11.AutoSize = False
        Me.GroupBox1.Controls.Add(Me.Label11)
        '
        'Cbo_MultipleWorkbook
        '
        Me.Cbo_MultipleWorkbook.Name = "Cbo_MultipleWorkbook"
        Me.Cbo_MultipleWorkbook.Location = New System.Drawing.Point(26, 26)
        Me.Cbo_MultipleWorkbook.Size = New System.Drawing.Size(404, 21)
        Me.Cbo_MultipleWorkbook.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GroupBox1.Controls.Add(Me.Cbo_MultipleWorkbook)
        '
        'Label3
        '
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Primary File"
        Me.Label3.Location = New System.Drawing.Point(93, 51)
        Me.Label3.Size = New System.Drawing.Size(80, 18)
        Me.Label3.AutoSize = False
        Me.GroupBox1.Controls.Add(Me.Label3)
        '
        'Label4
        '
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Secondary File"
        Me.Label4.Location = New System.Drawing.Point(353, 51)
        Me.Label4.Size = New System.Drawing.Size(90, 18)
        Me.Label4.AutoSize = False
        Me.GroupBox1.Controls.Add(Me.Label4)
        '
        'CboAuthPriFile1
        '
        Me.CboAuthPriFile1.Name = "CboAuthPriFile1"
        Me.CboAuthPriFile1.Location = New System.Drawing.Point(26, 70)
        Me.CboAuthPriFile1.Size = New System.Drawing.Size(150, 21)
        Me.CboAuthPriFile1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GroupBox1.Controls.Add(Me.CboAuthPriFile1)
        '
        'CboAuthSecFile1
        '
        Me.CboAuthSecFile1.Name = "CboAuthSecFile1"
        Me.CboAuthSecFile1.Location = New System.Drawing.Point(280, 70)
        Me.CboAuthSecFile1.Size = New System.Drawing.Size(150, 21)
        Me.CboAuthSecFile1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GroupBox1.Controls.Add(Me.CboAuthSecFile1)
        '
        'GroupBox2
        '
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Text = "Select Condition 1"
        Me.GroupBox2.Location = New System.Drawing.Point(12, 98)
        Me.GroupBox2.Size = New System.Drawing.Size(431, 180)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        '
        'Label15
        '
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Primary"
        Me.Label15.Location = New System.Drawing.Point(14, 12)
        Me.Label15.Size = New System.Drawing.Size(100, 18)
        Me.Label15.AutoSize = False
        Me.GroupBox2.Controls.Add(Me.Label15)
        '
        'Label16
        '
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Secondary"
        Me.Label16.Location = New System.Drawing.Point(268, 12)
        Me.Label16.Size = New System.Drawing.Size(100, 18)
        Me.Label16.AutoSize = False
        Me.GroupBox2.Controls.Add(Me.Label16)
        '
        'lstAuthPriFlds1
        '
        Me.lstAuthPriFlds1.Name = "lstAuthPriFlds1"
        Me.lstAuthPriFlds1.Location = New System.Drawing.Point(14, 32)
        Me.lstAuthPriFlds1.Size = New System.Drawing.Size(150, 95)
        Me.GroupBox2.Controls.Add(Me.lstAuthPriFlds1)
        '
        'CboString1
        '
        Me.CboString1.Name = "CboString1"
        Me.CboString1.Location = New System.Drawing.Point(170, 68)
        Me.CboString1.Size = New System.Drawing.Size(92, 21)
        Me.CboString1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboString1.Items.AddRange(New Object() {"Equals", "Not Equals", "Like", "Starts with", "Ends with"})
        Me.GroupBox2.Controls.Add(Me.CboString1)
        '
        'lstAuthSecFlds1
        '
        Me.lstAuthSecFlds1.Name = "lstAuthSecFlds1"
        Me.lstAuthSecFlds1.Location = New System.Drawing.Point(268, 32)
        Me.lstAuthSecFlds1.Size = New System.Drawing.Size(150, 95)
        Me.GroupBox2.Controls.Add(Me.lstAuthSecFlds1)
        '
        'lstAuthMatchingFlds1
        '
        Me.lstAuthMatchingFlds1.Name = "lstAuthMatchingFlds1"
        Me.lstAuthMatchingFlds1.Location = New System.Drawing.Point(16, 128)
        Me.lstAuthMatchingFlds1.Size = New System.Drawing.Size(402, 30)
        Me.GroupBox2.Controls.Add(Me.lstAuthMatchingFlds1)
        '
        'btnRemove1
        '
        Me.btnRemove1.Name = "btnRemove1"
        Me.btnRemove1.Text = "Remove"
        Me.btnRemove1.Location = New System.Drawing.Point(16, 154)
        Me.btnRemove1.Size = New System.Drawing.Size(81, 22)
        Me.GroupBox2.Controls.Add(Me.btnRemove1)
        '
        'GroupBox3
        '
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Text = "Select Condition 2"
        Me.GroupBox3.Location = New System.Drawing.Point(12, 282)
        Me.GroupBox3.Size = New System.Drawing.Size(431, 178)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        '
        'Label17
        '
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Primary"
        Me.Label17.Location = New System.Drawing.Point(16, 12)
        Me.Label17.Size = New System.Drawing.Size(100, 18)
        Me.Label17.AutoSize = False
        Me.GroupBox3.Controls.Add(Me.Label17)
        '
        'Label18
        '
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "Secondary"
        Me.Label18.Location = New System.Drawing.Point(268, 12)
        Me.Label18.Size = New System.Drawing.Size(100, 18)
        Me.Label18.AutoSize = False
        Me.GroupBox3.Controls.Add(Me.Label18)
        '
        'lstAuthNumPriFlds1
        '
        Me.lstAuthNumPriFlds1.Name = "lstAuthNumPriFlds1"
        Me.lstAuthNumPriFlds1.Location = New System.Drawing.Point(16, 32)
        Me.lstAuthNumPriFlds1.Size = New System.Drawing.Size(150, 95)
        Me.GroupBox3.Controls.Add(Me.lstAuthNumPriFlds1)
        '
        'CboInteger1
        '
        Me.CboInteger1.Name = "CboInteger1"
        Me.CboInteger1.Location = New System.Drawing.Point(172, 68)
        Me.CboInteger1.Size = New System.Drawing.Size(92, 21)
        Me.CboInteger1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboInteger1.Items.AddRange(New Object() {"=", "<", ">", "<=", ">=", "<>"})
        Me.GroupBox3.Controls.Add(Me.CboInteger1)
        '
        'lstAuthSecNumFlds1
        '
        Me.lstAuthSecNumFlds1.Name = "lstAuthSecNumFlds1"
        Me.lstAuthSecNumFlds1.Location = New System.Drawing.Point(268, 32)
        Me.lstAuthSecNumFlds1.Size = New System.Drawing.Size(150, 95)
        Me.GroupBox3.Controls.Add(Me.lstAuthSecNumFlds1)
        '
        'lstAuthMatchingNumFlds1
        '
        Me.lstAuthMatchingNumFlds1.Name = "lstAuthMatchingNumFlds1"
        Me.lstAuthMatchingNumFlds1.Location = New System.Drawing.Point(16, 128)
        Me.lstAuthMatchingNumFlds1.Size = New System.Drawing.Size(402, 30)
        Me.GroupBox3.Controls.Add(Me.lstAuthMatchingNumFlds1)
        '
        'btnNumRemove1
        '
        Me.btnNumRemove1.Name = "btnNumRemove1"
        Me.btnNumRemove1.Text = "Remove"
        Me.btnNumRemove1.Location = New System.Drawing.Point(14, 152)
        Me.btnNumRemove1.Size = New System.Drawing.Size(66, 22)
        Me.GroupBox3.Controls.Add(Me.btnNumRemove1)
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Primary Field :"
        Me.Label1.Location = New System.Drawing.Point(23, 28)
        Me.Label1.Size = New System.Drawing.Size(150, 18)
        Me.Label1.AutoSize = False
        Me.ConditionRange.Controls.Add(Me.Label1)
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Secondary Field :"
        Me.Label2.Location = New System.Drawing.Point(249, 28)
        Me.Label2.Size = New System.Drawing.Size(150, 18)
        Me.Label2.AutoSize = False
        Me.ConditionRange.Controls.Add(Me.Label2)
        '
        'Cbo_PriFld
        '
        Me.Cbo_PriFld.Name = "Cbo_PriFld"
        Me.Cbo_PriFld.Location = New System.Drawing.Point(26, 56)
        Me.Cbo_PriFld.Size = New System.Drawing.Size(193, 21)
        Me.Cbo_PriFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ConditionRange.Controls.Add(Me.Cbo_PriFld)
        '
        'Cbo_SecFld
        '
        Me.Cbo_SecFld.Name = "Cbo_SecFld"
        Me.Cbo_SecFld.Location = New System.Drawing.Point(252, 56)
        Me.Cbo_SecFld.Size = New System.Drawing.Size(193, 21)
        Me.Cbo_SecFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ConditionRange.Controls.Add(Me.Cbo_SecFld)
        '
        'Lst_Pri_Fld
        '
        Me.Lst_Pri_Fld.Name = "Lst_Pri_Fld"
        Me.Lst_Pri_Fld.Location = New System.Drawing.Point(26, 83)
        Me.Lst_Pri_Fld.Size = New System.Drawing.Size(193, 186)
        Me.ConditionRange.Controls.Add(Me.Lst_Pri_Fld)
        '
        'Lst_Sec_Fld
        '
        Me.Lst_Sec_Fld.Name = "Lst_Sec_Fld"
        Me.Lst_Sec_Fld.Location = New System.Drawing.Point(252, 83)
        Me.Lst_Sec_Fld.Size = New System.Drawing.Size(193, 186)
        Me.ConditionRange.Controls.Add(Me.Lst_Sec_Fld)
        '
        'Chk_Pri_SelectAll
        '
        Me.Chk_Pri_SelectAll.Name = "Chk_Pri_SelectAll"
        Me.Chk_Pri_SelectAll.Text = "Select All"
        Me.Chk_Pri_SelectAll.Location = New System.Drawing.Point(26, 275)
        Me.Chk_Pri_SelectAll.Size = New System.Drawing.Size(90, 17)
        Me.ConditionRange.Controls.Add(Me.Chk_Pri_SelectAll)
        '
        'Chk_Sec_SelectAll
        '
        Me.Chk_Sec_SelectAll.Name = "Chk_Sec_SelectAll"
        Me.Chk_Sec_SelectAll.Text = "Select All"
        Me.Chk_Sec_SelectAll.Location = New System.Drawing.Point(252, 275)
        Me.Chk_Sec_SelectAll.Size = New System.Drawing.Size(90, 17)
        Me.ConditionRange.Controls.Add(Me.Chk_Sec_SelectAll)
        '
        'buttonHelp
        '
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Text = "&Help"
        Me.buttonHelp.Location = New System.Drawing.Point(10, 530)
        Me.buttonHelp.Size = New System.Drawing.Size(74, 24)
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Text = "Quick Tip"
        Me.Btn_QuickTip.Location = New System.Drawing.Point(90, 530)
        Me.Btn_QuickTip.Size = New System.Drawing.Size(74, 24)
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.Text = "Result in"
        Me.Grp_ResultOption.Location = New System.Drawing.Point(172, 506)
        Me.Grp_ResultOption.Size = New System.Drawing.Size(150, 56)
        '
        'Rb_ResultForm
        '
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.Text = "Result Form"
        Me.Rb_ResultForm.Location = New System.Drawing.Point(10, 16)
        Me.Rb_ResultForm.Size = New System.Drawing.Size(130, 18)
        Me.Rb_ResultForm.Checked = True
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        '
        'Rb_ExcelSheet
        '
        Me.Rb_ExcelSheet.Name = "Rb_ExcelSheet"
        Me.Rb_ExcelSheet.Text = "Excel Sheet"
        Me.Rb_ExcelSheet.Location = New System.Drawing.Point(10, 34)
        Me.Rb_ExcelSheet.Size = New System.Drawing.Size(130, 18)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        '
        'buttonOK
        '
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.Location = New System.Drawing.Point(332, 530)
        Me.buttonOK.Size = New System.Drawing.Size(74, 24)
        '
        'buttonCancel
        '
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.Location = New System.Drawing.Point(412, 530)
        Me.buttonCancel.Size = New System.Drawing.Size(74, 24)
        '
        'Frm_AuthenticationCheck
        '
        Me.ClientSize = New System.Drawing.Size(490, 570)
        Me.Controls.Add(Me.tabCtrlAppend)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Grp_ResultOption)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.CancelButton = Me.buttonCancel
        Me.Name = "Frm_AuthenticationCheck"
        Me.Text = "Authentication Check"
        Me.ResumeLayout(False)
    End Sub

End Class
