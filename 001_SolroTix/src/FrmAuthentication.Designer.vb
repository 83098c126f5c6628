<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAuthentication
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAuthentication))
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.CboAuthSecFile = New System.Windows.Forms.ComboBox()
        Me.lblSecondaryFile = New System.Windows.Forms.Label()
        Me.CboAuthPriFile = New System.Windows.Forms.ComboBox()
        Me.lblPrimaryFile = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.tabCtrlRelationJoinFiles = New System.Windows.Forms.CustomTabControl()
        Me.JoinFiles = New System.Windows.Forms.TabPage()
        Me.GrpBoxJoinFiles = New System.Windows.Forms.GroupBox()
        Me.grpStep1 = New System.Windows.Forms.GroupBox()
        Me.CboString = New System.Windows.Forms.ComboBox()
        Me.lstAuthSecFlds = New System.Windows.Forms.ListBox()
        Me.lstAuthPriFlds = New System.Windows.Forms.ListBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.lstAuthMatchingFlds = New System.Windows.Forms.ListBox()
        Me.GrpBoxSelectMatchingFields = New System.Windows.Forms.GroupBox()
        Me.btnNumRemove = New System.Windows.Forms.Button()
        Me.lstAuthSecNumFlds = New System.Windows.Forms.ListBox()
        Me.CboInteger = New System.Windows.Forms.ComboBox()
        Me.lstAuthNumPriFlds = New System.Windows.Forms.ListBox()
        Me.lstAuthMatchingNumFlds = New System.Windows.Forms.ListBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Chk_Sec_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_Pri_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Lst_Sec_Fld = New System.Windows.Forms.ListBox()
        Me.Lst_Pri_Fld = New System.Windows.Forms.ListBox()
        Me.Cbo_SecFld = New System.Windows.Forms.ComboBox()
        Me.Cbo_PriFld = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tabCtrlRelationJoinFiles.SuspendLayout()
        Me.JoinFiles.SuspendLayout()
        Me.GrpBoxJoinFiles.SuspendLayout()
        Me.grpStep1.SuspendLayout()
        Me.GrpBoxSelectMatchingFields.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'buttonHelp
        '
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(15, 478)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(74, 22)
        Me.buttonHelp.TabIndex = 1
        Me.buttonHelp.Text = "&Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(371, 478)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(74, 22)
        Me.buttonCancel.TabIndex = 3
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'buttonOK
        '
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(291, 478)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(74, 22)
        Me.buttonOK.TabIndex = 2
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'CboAuthSecFile
        '
        Me.CboAuthSecFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboAuthSecFile.FormattingEnabled = True
        Me.CboAuthSecFile.Location = New System.Drawing.Point(280, 32)
        Me.CboAuthSecFile.Name = "CboAuthSecFile"
        Me.CboAuthSecFile.Size = New System.Drawing.Size(150, 21)
        Me.CboAuthSecFile.TabIndex = 3
        '
        'lblSecondaryFile
        '
        Me.lblSecondaryFile.AutoSize = True
        Me.lblSecondaryFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSecondaryFile.Location = New System.Drawing.Point(353, 11)
        Me.lblSecondaryFile.Name = "lblSecondaryFile"
        Me.lblSecondaryFile.Size = New System.Drawing.Size(77, 13)
        Me.lblSecondaryFile.TabIndex = 1
        Me.lblSecondaryFile.Text = "Seco&ndary File"
        '
        'CboAuthPriFile
        '
        Me.CboAuthPriFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboAuthPriFile.FormattingEnabled = True
        Me.CboAuthPriFile.Location = New System.Drawing.Point(26, 32)
        Me.CboAuthPriFile.Name = "CboAuthPriFile"
        Me.CboAuthPriFile.Size = New System.Drawing.Size(150, 21)
        Me.CboAuthPriFile.TabIndex = 2
        '
        'lblPrimaryFile
        '
        Me.lblPrimaryFile.AutoSize = True
        Me.lblPrimaryFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrimaryFile.Location = New System.Drawing.Point(93, 11)
        Me.lblPrimaryFile.Name = "lblPrimaryFile"
        Me.lblPrimaryFile.Size = New System.Drawing.Size(60, 13)
        Me.lblPrimaryFile.TabIndex = 0
        Me.lblPrimaryFile.Text = "Pri&mary File"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.tabCtrlRelationJoinFiles, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(477, 542)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'tabCtrlRelationJoinFiles
        '
        Me.tabCtrlRelationJoinFiles.Controls.Add(Me.JoinFiles)
        Me.tabCtrlRelationJoinFiles.Controls.Add(Me.TabPage1)
        Me.tabCtrlRelationJoinFiles.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.FocusTrack = False
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.HotTrack = True
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.Opacity = 1.0!
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.Overlap = 16
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.Radius = 16
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.ShowTabCloser = False
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlRelationJoinFiles.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabCtrlRelationJoinFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabCtrlRelationJoinFiles.HotTrack = True
        Me.tabCtrlRelationJoinFiles.Location = New System.Drawing.Point(3, 3)
        Me.tabCtrlRelationJoinFiles.Name = "tabCtrlRelationJoinFiles"
        Me.tabCtrlRelationJoinFiles.SelectedIndex = 0
        Me.tabCtrlRelationJoinFiles.Size = New System.Drawing.Size(471, 536)
        Me.tabCtrlRelationJoinFiles.TabIndex = 0
        '
        'JoinFiles
        '
        Me.JoinFiles.AccessibleName = "tabCtrlJoinFiles"
        Me.JoinFiles.BackColor = System.Drawing.SystemColors.Control
        Me.JoinFiles.Controls.Add(Me.buttonHelp)
        Me.JoinFiles.Controls.Add(Me.GrpBoxJoinFiles)
        Me.JoinFiles.Controls.Add(Me.buttonCancel)
        Me.JoinFiles.Controls.Add(Me.buttonOK)
        Me.JoinFiles.Location = New System.Drawing.Point(4, 27)
        Me.JoinFiles.Name = "JoinFiles"
        Me.JoinFiles.Padding = New System.Windows.Forms.Padding(3)
        Me.JoinFiles.Size = New System.Drawing.Size(463, 505)
        Me.JoinFiles.TabIndex = 0
        Me.JoinFiles.Text = "Input"
        '
        'GrpBoxJoinFiles
        '
        Me.GrpBoxJoinFiles.Controls.Add(Me.Label10)
        Me.GrpBoxJoinFiles.Controls.Add(Me.Label9)
        Me.GrpBoxJoinFiles.Controls.Add(Me.grpStep1)
        Me.GrpBoxJoinFiles.Controls.Add(Me.GrpBoxSelectMatchingFields)
        Me.GrpBoxJoinFiles.Controls.Add(Me.CboAuthSecFile)
        Me.GrpBoxJoinFiles.Controls.Add(Me.lblSecondaryFile)
        Me.GrpBoxJoinFiles.Controls.Add(Me.CboAuthPriFile)
        Me.GrpBoxJoinFiles.Controls.Add(Me.lblPrimaryFile)
        Me.GrpBoxJoinFiles.Location = New System.Drawing.Point(3, 2)
        Me.GrpBoxJoinFiles.Name = "GrpBoxJoinFiles"
        Me.GrpBoxJoinFiles.Size = New System.Drawing.Size(455, 470)
        Me.GrpBoxJoinFiles.TabIndex = 0
        Me.GrpBoxJoinFiles.TabStop = False
        '
        'grpStep1
        '
        Me.grpStep1.Controls.Add(Me.CboString)
        Me.grpStep1.Controls.Add(Me.lstAuthSecFlds)
        Me.grpStep1.Controls.Add(Me.lstAuthPriFlds)
        Me.grpStep1.Controls.Add(Me.btnRemove)
        Me.grpStep1.Controls.Add(Me.lstAuthMatchingFlds)
        Me.grpStep1.Controls.Add(Me.Label4)
        Me.grpStep1.Controls.Add(Me.Label5)
        Me.grpStep1.Controls.Add(Me.Label3)
        Me.grpStep1.Location = New System.Drawing.Point(12, 63)
        Me.grpStep1.Name = "grpStep1"
        Me.grpStep1.Size = New System.Drawing.Size(431, 190)
        Me.grpStep1.TabIndex = 14
        Me.grpStep1.TabStop = False
        Me.grpStep1.Text = "Select Condition1"
        '
        'CboString
        '
        Me.CboString.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboString.FormattingEnabled = True
        Me.CboString.Items.AddRange(New Object() {"Equals", "Not Equals", "Like", "Starts with", "Ends with"})
        Me.CboString.Location = New System.Drawing.Point(170, 68)
        Me.CboString.Name = "CboString"
        Me.CboString.Size = New System.Drawing.Size(92, 21)
        Me.CboString.TabIndex = 11
        Me.CboString.Visible = False
        '
        'lstAuthSecFlds
        '
        Me.lstAuthSecFlds.FormattingEnabled = True
        Me.lstAuthSecFlds.Location = New System.Drawing.Point(268, 32)
        Me.lstAuthSecFlds.Name = "lstAuthSecFlds"
        Me.lstAuthSecFlds.Size = New System.Drawing.Size(150, 95)
        Me.lstAuthSecFlds.TabIndex = 13
        '
        'lstAuthPriFlds
        '
        Me.lstAuthPriFlds.FormattingEnabled = True
        Me.lstAuthPriFlds.Location = New System.Drawing.Point(14, 32)
        Me.lstAuthPriFlds.Name = "lstAuthPriFlds"
        Me.lstAuthPriFlds.Size = New System.Drawing.Size(150, 95)
        Me.lstAuthPriFlds.TabIndex = 12
        '
        'btnRemove
        '
        Me.btnRemove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRemove.Location = New System.Drawing.Point(16, 163)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(81, 22)
        Me.btnRemove.TabIndex = 2
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'lstAuthMatchingFlds
        '
        Me.lstAuthMatchingFlds.FormattingEnabled = True
        Me.lstAuthMatchingFlds.Location = New System.Drawing.Point(16, 131)
        Me.lstAuthMatchingFlds.Name = "lstAuthMatchingFlds"
        Me.lstAuthMatchingFlds.Size = New System.Drawing.Size(402, 30)
        Me.lstAuthMatchingFlds.TabIndex = 1
        '
        'GrpBoxSelectMatchingFields
        '
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.btnNumRemove)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.lstAuthSecNumFlds)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.Label6)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.Label8)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.CboInteger)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.Label7)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.lstAuthNumPriFlds)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.lstAuthMatchingNumFlds)
        Me.GrpBoxSelectMatchingFields.Location = New System.Drawing.Point(12, 260)
        Me.GrpBoxSelectMatchingFields.Name = "GrpBoxSelectMatchingFields"
        Me.GrpBoxSelectMatchingFields.Size = New System.Drawing.Size(431, 205)
        Me.GrpBoxSelectMatchingFields.TabIndex = 9
        Me.GrpBoxSelectMatchingFields.TabStop = False
        Me.GrpBoxSelectMatchingFields.Text = "Select Condition 2"
        '
        'btnNumRemove
        '
        Me.btnNumRemove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnNumRemove.Location = New System.Drawing.Point(14, 179)
        Me.btnNumRemove.Name = "btnNumRemove"
        Me.btnNumRemove.Size = New System.Drawing.Size(66, 22)
        Me.btnNumRemove.TabIndex = 2
        Me.btnNumRemove.Text = "Remove"
        Me.btnNumRemove.UseVisualStyleBackColor = True
        '
        'lstAuthSecNumFlds
        '
        Me.lstAuthSecNumFlds.FormattingEnabled = True
        Me.lstAuthSecNumFlds.Location = New System.Drawing.Point(268, 32)
        Me.lstAuthSecNumFlds.Name = "lstAuthSecNumFlds"
        Me.lstAuthSecNumFlds.Size = New System.Drawing.Size(150, 108)
        Me.lstAuthSecNumFlds.TabIndex = 19
        '
        'CboInteger
        '
        Me.CboInteger.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboInteger.FormattingEnabled = True
        Me.CboInteger.Items.AddRange(New Object() {"=", "<", ">", "<=", ">=", "<>"})
        Me.CboInteger.Location = New System.Drawing.Point(172, 82)
        Me.CboInteger.Name = "CboInteger"
        Me.CboInteger.Size = New System.Drawing.Size(92, 21)
        Me.CboInteger.TabIndex = 10
        '
        'lstAuthNumPriFlds
        '
        Me.lstAuthNumPriFlds.FormattingEnabled = True
        Me.lstAuthNumPriFlds.Location = New System.Drawing.Point(16, 32)
        Me.lstAuthNumPriFlds.Name = "lstAuthNumPriFlds"
        Me.lstAuthNumPriFlds.Size = New System.Drawing.Size(150, 108)
        Me.lstAuthNumPriFlds.TabIndex = 18
        '
        'lstAuthMatchingNumFlds
        '
        Me.lstAuthMatchingNumFlds.FormattingEnabled = True
        Me.lstAuthMatchingNumFlds.Location = New System.Drawing.Point(16, 145)
        Me.lstAuthMatchingNumFlds.Name = "lstAuthMatchingNumFlds"
        Me.lstAuthMatchingNumFlds.Size = New System.Drawing.Size(402, 30)
        Me.lstAuthMatchingNumFlds.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Chk_Sec_SelectAll)
        Me.TabPage1.Controls.Add(Me.Chk_Pri_SelectAll)
        Me.TabPage1.Controls.Add(Me.Lst_Sec_Fld)
        Me.TabPage1.Controls.Add(Me.Lst_Pri_Fld)
        Me.TabPage1.Controls.Add(Me.Cbo_SecFld)
        Me.TabPage1.Controls.Add(Me.Cbo_PriFld)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(463, 494)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "Select Fields"
        '
        'Chk_Sec_SelectAll
        '
        Me.Chk_Sec_SelectAll.AutoSize = True
        Me.Chk_Sec_SelectAll.Location = New System.Drawing.Point(252, 275)
        Me.Chk_Sec_SelectAll.Name = "Chk_Sec_SelectAll"
        Me.Chk_Sec_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_Sec_SelectAll.TabIndex = 7
        Me.Chk_Sec_SelectAll.Text = "Select All"
        Me.Chk_Sec_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_Pri_SelectAll
        '
        Me.Chk_Pri_SelectAll.AutoSize = True
        Me.Chk_Pri_SelectAll.Location = New System.Drawing.Point(26, 275)
        Me.Chk_Pri_SelectAll.Name = "Chk_Pri_SelectAll"
        Me.Chk_Pri_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_Pri_SelectAll.TabIndex = 6
        Me.Chk_Pri_SelectAll.Text = "Select All"
        Me.Chk_Pri_SelectAll.UseVisualStyleBackColor = True
        '
        'Lst_Sec_Fld
        '
        Me.Lst_Sec_Fld.FormattingEnabled = True
        Me.Lst_Sec_Fld.Location = New System.Drawing.Point(252, 83)
        Me.Lst_Sec_Fld.Name = "Lst_Sec_Fld"
        Me.Lst_Sec_Fld.Size = New System.Drawing.Size(193, 186)
        Me.Lst_Sec_Fld.TabIndex = 5
        '
        'Lst_Pri_Fld
        '
        Me.Lst_Pri_Fld.FormattingEnabled = True
        Me.Lst_Pri_Fld.Location = New System.Drawing.Point(26, 83)
        Me.Lst_Pri_Fld.Name = "Lst_Pri_Fld"
        Me.Lst_Pri_Fld.Size = New System.Drawing.Size(193, 186)
        Me.Lst_Pri_Fld.TabIndex = 4
        '
        'Cbo_SecFld
        '
        Me.Cbo_SecFld.FormattingEnabled = True
        Me.Cbo_SecFld.Location = New System.Drawing.Point(252, 56)
        Me.Cbo_SecFld.Name = "Cbo_SecFld"
        Me.Cbo_SecFld.Size = New System.Drawing.Size(193, 21)
        Me.Cbo_SecFld.TabIndex = 3
        '
        'Cbo_PriFld
        '
        Me.Cbo_PriFld.FormattingEnabled = True
        Me.Cbo_PriFld.Location = New System.Drawing.Point(26, 56)
        Me.Cbo_PriFld.Name = "Cbo_PriFld"
        Me.Cbo_PriFld.Size = New System.Drawing.Size(193, 21)
        Me.Cbo_PriFld.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(249, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Secondary Field :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Primary Field :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(273, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "STEP 4:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(196, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 43
        Me.Label4.Text = "STEP 5:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(11, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 44
        Me.Label5.Text = "STEP 3:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(273, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 45
        Me.Label6.Text = "STEP 7:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(196, 62)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 46
        Me.Label7.Text = "STEP 8:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(11, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 47
        Me.Label8.Text = "STEP 6:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(23, 11)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 48
        Me.Label9.Text = "STEP 1:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(285, 11)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 13)
        Me.Label10.TabIndex = 49
        Me.Label10.Text = "STEP 2:"
        '
        'FrmAuthentication
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(477, 542)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmAuthentication"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Authentication Check"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.tabCtrlRelationJoinFiles.ResumeLayout(False)
        Me.JoinFiles.ResumeLayout(False)
        Me.GrpBoxJoinFiles.ResumeLayout(False)
        Me.GrpBoxJoinFiles.PerformLayout()
        Me.grpStep1.ResumeLayout(False)
        Me.grpStep1.PerformLayout()
        Me.GrpBoxSelectMatchingFields.ResumeLayout(False)
        Me.GrpBoxSelectMatchingFields.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents CboAuthSecFile As System.Windows.Forms.ComboBox
    Friend WithEvents lblSecondaryFile As System.Windows.Forms.Label
    Friend WithEvents CboAuthPriFile As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrimaryFile As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tabCtrlRelationJoinFiles As System.Windows.Forms.CustomTabControl
    Friend WithEvents JoinFiles As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxJoinFiles As System.Windows.Forms.GroupBox
    Friend WithEvents grpStep1 As System.Windows.Forms.GroupBox
    Friend WithEvents CboString As System.Windows.Forms.ComboBox
    Friend WithEvents lstAuthSecFlds As System.Windows.Forms.ListBox
    Friend WithEvents lstAuthPriFlds As System.Windows.Forms.ListBox
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents lstAuthMatchingFlds As System.Windows.Forms.ListBox
    Friend WithEvents GrpBoxSelectMatchingFields As System.Windows.Forms.GroupBox
    Friend WithEvents btnNumRemove As System.Windows.Forms.Button
    Friend WithEvents lstAuthSecNumFlds As System.Windows.Forms.ListBox
    Friend WithEvents CboInteger As System.Windows.Forms.ComboBox
    Friend WithEvents lstAuthNumPriFlds As System.Windows.Forms.ListBox
    Friend WithEvents lstAuthMatchingNumFlds As System.Windows.Forms.ListBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Lst_Sec_Fld As System.Windows.Forms.ListBox
    Friend WithEvents Lst_Pri_Fld As System.Windows.Forms.ListBox
    Friend WithEvents Cbo_SecFld As System.Windows.Forms.ComboBox
    Friend WithEvents Cbo_PriFld As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Chk_Sec_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Pri_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label

End Class
