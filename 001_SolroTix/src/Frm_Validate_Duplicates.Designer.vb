Partial Class Frm_Validate_Duplicates
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Validate_Duplicates))
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Tab_Main = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Rb_Primary = New System.Windows.Forms.RadioButton()
        Me.Rb_Secondary = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.rb_Summary = New System.Windows.Forms.RadioButton()
        Me.rb_Details = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.cboSecondarySheet = New System.Windows.Forms.ComboBox()
        Me.rb_multipleSheet = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.rb_Singleworksheet = New System.Windows.Forms.RadioButton()
        Me.lblSecondaryFields = New System.Windows.Forms.Label()
        Me.cboPrimarySheet = New System.Windows.Forms.ComboBox()
        Me.lblPrimaryFile = New System.Windows.Forms.Label()
        Me.grp_SingleSheet = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cb_SecShtCols = New System.Windows.Forms.ComboBox()
        Me.cb_PriShtCols = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBy = New System.Windows.Forms.TabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.SelFields = New System.Windows.Forms.TabPage()
        Me.chk_SelectAllFields = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lstSelFldsToDisplay = New System.Windows.Forms.CheckedListBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Tab_Main.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.grp_SingleSheet.SuspendLayout()
        Me.GroupBy.SuspendLayout()
        Me.SelFields.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Location = New System.Drawing.Point(273, 358)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 25)
        Me.Btn_Cancel.TabIndex = 31
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(6, 358)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 25)
        Me.Btn_Help.TabIndex = 32
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(196, 358)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(75, 25)
        Me.Btn_OK.TabIndex = 30
        Me.Btn_OK.Text = "Validate"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Tab_Main
        '
        Me.Tab_Main.Controls.Add(Me.Input)
        Me.Tab_Main.Controls.Add(Me.GroupBy)
        Me.Tab_Main.Controls.Add(Me.SelFields)
        Me.Tab_Main.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.Tab_Main.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.Tab_Main.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.Tab_Main.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.Tab_Main.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.Tab_Main.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.Tab_Main.DisplayStyleProvider.FocusTrack = False
        Me.Tab_Main.DisplayStyleProvider.HotTrack = True
        Me.Tab_Main.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Tab_Main.DisplayStyleProvider.Opacity = CType(1.0!, Single)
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
        Me.Tab_Main.Size = New System.Drawing.Size(350, 355)
        Me.Tab_Main.TabIndex = 29
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlCompareInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GroupBox2)
        Me.Input.Controls.Add(Me.GroupBox1)
        Me.Input.Controls.Add(Me.GroupBox4)
        Me.Input.Controls.Add(Me.grp_SingleSheet)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(342, 324)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Rb_Primary)
        Me.GroupBox2.Controls.Add(Me.Rb_Secondary)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 270)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(333, 53)
        Me.GroupBox2.TabIndex = 35
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Display Results :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(118, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 78
        Me.Label9.Text = "STEP 4:"
        '
        'Rb_Primary
        '
        Me.Rb_Primary.AutoSize = True
        Me.Rb_Primary.Checked = True
        Me.Rb_Primary.Location = New System.Drawing.Point(69, 25)
        Me.Rb_Primary.Name = "Rb_Primary"
        Me.Rb_Primary.Size = New System.Drawing.Size(105, 17)
        Me.Rb_Primary.TabIndex = 31
        Me.Rb_Primary.TabStop = True
        Me.Rb_Primary.Text = "Available In Both"
        Me.Rb_Primary.UseVisualStyleBackColor = True
        '
        'Rb_Secondary
        '
        Me.Rb_Secondary.AutoSize = True
        Me.Rb_Secondary.Location = New System.Drawing.Point(188, 25)
        Me.Rb_Secondary.Name = "Rb_Secondary"
        Me.Rb_Secondary.Size = New System.Drawing.Size(96, 17)
        Me.Rb_Secondary.TabIndex = 32
        Me.Rb_Secondary.Text = "Unique In Both"
        Me.Rb_Secondary.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.rb_Summary)
        Me.GroupBox1.Controls.Add(Me.rb_Details)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 210)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(333, 54)
        Me.GroupBox1.TabIndex = 34
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Result Options : "
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(118, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 77
        Me.Label6.Text = "STEP 3:"
        '
        'rb_Summary
        '
        Me.rb_Summary.AutoSize = True
        Me.rb_Summary.Location = New System.Drawing.Point(170, 21)
        Me.rb_Summary.Name = "rb_Summary"
        Me.rb_Summary.Size = New System.Drawing.Size(68, 17)
        Me.rb_Summary.TabIndex = 1
        Me.rb_Summary.Text = "Summary"
        Me.rb_Summary.UseVisualStyleBackColor = True
        '
        'rb_Details
        '
        Me.rb_Details.AutoSize = True
        Me.rb_Details.Checked = True
        Me.rb_Details.Location = New System.Drawing.Point(69, 21)
        Me.rb_Details.Name = "rb_Details"
        Me.rb_Details.Size = New System.Drawing.Size(57, 17)
        Me.rb_Details.TabIndex = 0
        Me.rb_Details.TabStop = True
        Me.rb_Details.Text = "Details"
        Me.rb_Details.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cboSecondarySheet)
        Me.GroupBox4.Controls.Add(Me.rb_multipleSheet)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.rb_Singleworksheet)
        Me.GroupBox4.Controls.Add(Me.lblSecondaryFields)
        Me.GroupBox4.Controls.Add(Me.cboPrimarySheet)
        Me.GroupBox4.Controls.Add(Me.lblPrimaryFile)
        Me.GroupBox4.Location = New System.Drawing.Point(5, 7)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(332, 104)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Select Worksheets :"
        '
        'cboSecondarySheet
        '
        Me.cboSecondarySheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSecondarySheet.FormattingEnabled = True
        Me.cboSecondarySheet.Location = New System.Drawing.Point(146, 75)
        Me.cboSecondarySheet.Name = "cboSecondarySheet"
        Me.cboSecondarySheet.Size = New System.Drawing.Size(166, 21)
        Me.cboSecondarySheet.TabIndex = 12
        '
        'rb_multipleSheet
        '
        Me.rb_multipleSheet.AutoSize = True
        Me.rb_multipleSheet.Location = New System.Drawing.Point(169, 19)
        Me.rb_multipleSheet.Name = "rb_multipleSheet"
        Me.rb_multipleSheet.Size = New System.Drawing.Size(64, 17)
        Me.rb_multipleSheet.TabIndex = 1
        Me.rb_multipleSheet.TabStop = True
        Me.rb_multipleSheet.Text = "Multiple "
        Me.rb_multipleSheet.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(117, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 75
        Me.Label8.Text = "STEP 1:"
        '
        'rb_Singleworksheet
        '
        Me.rb_Singleworksheet.AutoSize = True
        Me.rb_Singleworksheet.Checked = True
        Me.rb_Singleworksheet.Location = New System.Drawing.Point(68, 19)
        Me.rb_Singleworksheet.Name = "rb_Singleworksheet"
        Me.rb_Singleworksheet.Size = New System.Drawing.Size(57, 17)
        Me.rb_Singleworksheet.TabIndex = 0
        Me.rb_Singleworksheet.TabStop = True
        Me.rb_Singleworksheet.Text = "Single "
        Me.rb_Singleworksheet.UseVisualStyleBackColor = True
        '
        'lblSecondaryFields
        '
        Me.lblSecondaryFields.AutoSize = True
        Me.lblSecondaryFields.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSecondaryFields.Location = New System.Drawing.Point(38, 75)
        Me.lblSecondaryFields.Name = "lblSecondaryFields"
        Me.lblSecondaryFields.Size = New System.Drawing.Size(95, 13)
        Me.lblSecondaryFields.TabIndex = 18
        Me.lblSecondaryFields.Text = "Secondary Sheet :"
        '
        'cboPrimarySheet
        '
        Me.cboPrimarySheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrimarySheet.FormattingEnabled = True
        Me.cboPrimarySheet.Location = New System.Drawing.Point(146, 45)
        Me.cboPrimarySheet.Name = "cboPrimarySheet"
        Me.cboPrimarySheet.Size = New System.Drawing.Size(166, 21)
        Me.cboPrimarySheet.TabIndex = 11
        '
        'lblPrimaryFile
        '
        Me.lblPrimaryFile.AutoSize = True
        Me.lblPrimaryFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPrimaryFile.Location = New System.Drawing.Point(55, 45)
        Me.lblPrimaryFile.Name = "lblPrimaryFile"
        Me.lblPrimaryFile.Size = New System.Drawing.Size(78, 13)
        Me.lblPrimaryFile.TabIndex = 10
        Me.lblPrimaryFile.Text = "Primary Sheet :"
        '
        'grp_SingleSheet
        '
        Me.grp_SingleSheet.Controls.Add(Me.Label2)
        Me.grp_SingleSheet.Controls.Add(Me.Label7)
        Me.grp_SingleSheet.Controls.Add(Me.cb_SecShtCols)
        Me.grp_SingleSheet.Controls.Add(Me.cb_PriShtCols)
        Me.grp_SingleSheet.Controls.Add(Me.Label3)
        Me.grp_SingleSheet.Location = New System.Drawing.Point(4, 117)
        Me.grp_SingleSheet.Name = "grp_SingleSheet"
        Me.grp_SingleSheet.Size = New System.Drawing.Size(333, 87)
        Me.grp_SingleSheet.TabIndex = 33
        Me.grp_SingleSheet.TabStop = False
        Me.grp_SingleSheet.Text = "Select Columns :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(39, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 13)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Secondary Field :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(118, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 76
        Me.Label7.Text = "STEP 2:"
        '
        'cb_SecShtCols
        '
        Me.cb_SecShtCols.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_SecShtCols.FormattingEnabled = True
        Me.cb_SecShtCols.Location = New System.Drawing.Point(147, 57)
        Me.cb_SecShtCols.Name = "cb_SecShtCols"
        Me.cb_SecShtCols.Size = New System.Drawing.Size(166, 21)
        Me.cb_SecShtCols.TabIndex = 12
        '
        'cb_PriShtCols
        '
        Me.cb_PriShtCols.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_PriShtCols.FormattingEnabled = True
        Me.cb_PriShtCols.Location = New System.Drawing.Point(147, 27)
        Me.cb_PriShtCols.Name = "cb_PriShtCols"
        Me.cb_PriShtCols.Size = New System.Drawing.Size(166, 21)
        Me.cb_PriShtCols.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(56, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Primary Field :"
        '
        'GroupBy
        '
        Me.GroupBy.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBy.Controls.Add(Me.Label5)
        Me.GroupBy.Controls.Add(Me.Label1)
        Me.GroupBy.Controls.Add(Me.lstGrpSelFlds)
        Me.GroupBy.Location = New System.Drawing.Point(4, 27)
        Me.GroupBy.Name = "GroupBy"
        Me.GroupBy.Size = New System.Drawing.Size(342, 324)
        Me.GroupBy.TabIndex = 2
        Me.GroupBy.Text = "Group By"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(45, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 13)
        Me.Label5.TabIndex = 48
        Me.Label5.Text = "Select Fields :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(91, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 13)
        Me.Label1.TabIndex = 40
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.CausesValidation = False
        Me.lstGrpSelFlds.CheckOnClick = True
        Me.lstGrpSelFlds.FormattingEnabled = True
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(48, 36)
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(275, 229)
        Me.lstGrpSelFlds.TabIndex = 39
        '
        'SelFields
        '
        Me.SelFields.BackColor = System.Drawing.SystemColors.Control
        Me.SelFields.Controls.Add(Me.chk_SelectAllFields)
        Me.SelFields.Controls.Add(Me.Label4)
        Me.SelFields.Controls.Add(Me.lstSelFldsToDisplay)
        Me.SelFields.Location = New System.Drawing.Point(4, 27)
        Me.SelFields.Name = "SelFields"
        Me.SelFields.Padding = New System.Windows.Forms.Padding(3)
        Me.SelFields.Size = New System.Drawing.Size(342, 324)
        Me.SelFields.TabIndex = 3
        Me.SelFields.Text = "Select Fields"
        '
        'chk_SelectAllFields
        '
        Me.chk_SelectAllFields.AutoSize = True
        Me.chk_SelectAllFields.Location = New System.Drawing.Point(41, 252)
        Me.chk_SelectAllFields.Name = "chk_SelectAllFields"
        Me.chk_SelectAllFields.Size = New System.Drawing.Size(70, 17)
        Me.chk_SelectAllFields.TabIndex = 48
        Me.chk_SelectAllFields.Text = "Select All"
        Me.chk_SelectAllFields.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(40, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 13)
        Me.Label4.TabIndex = 47
        Me.Label4.Text = "Select Fields :"
        '
        'lstSelFldsToDisplay
        '
        Me.lstSelFldsToDisplay.CausesValidation = False
        Me.lstSelFldsToDisplay.CheckOnClick = True
        Me.lstSelFldsToDisplay.FormattingEnabled = True
        Me.lstSelFldsToDisplay.Location = New System.Drawing.Point(41, 33)
        Me.lstSelFldsToDisplay.Name = "lstSelFldsToDisplay"
        Me.lstSelFldsToDisplay.Size = New System.Drawing.Size(287, 214)
        Me.lstSelFldsToDisplay.TabIndex = 46
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(87, 358)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 25)
        Me.Btn_QuickTip.TabIndex = 33
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_Validate_Duplicates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(354, 387)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Tab_Main)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Validate_Duplicates"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Validate Duplicates"
        Me.Tab_Main.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.grp_SingleSheet.ResumeLayout(False)
        Me.grp_SingleSheet.PerformLayout()
        Me.GroupBy.ResumeLayout(False)
        Me.GroupBy.PerformLayout()
        Me.SelFields.ResumeLayout(False)
        Me.SelFields.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Tab_Main As System.Windows.Forms.CustomTabControl
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents lblSecondaryFields As System.Windows.Forms.Label
    Friend WithEvents cboSecondarySheet As System.Windows.Forms.ComboBox
    Friend WithEvents cboPrimarySheet As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrimaryFile As System.Windows.Forms.Label
    Friend WithEvents GroupBy As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstGrpSelFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_multipleSheet As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Singleworksheet As System.Windows.Forms.RadioButton
    Friend WithEvents grp_SingleSheet As System.Windows.Forms.GroupBox
End Class
