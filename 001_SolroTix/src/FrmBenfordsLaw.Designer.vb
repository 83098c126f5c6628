Partial Class FrmBenfordsLaw
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmBenfordsLaw))
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnGenerate = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.cboSelectNumericField = New System.Windows.Forms.ComboBox()
        Me.lblSelectNumericField = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_FirstDigit = New System.Windows.Forms.CheckBox()
        Me.Chk_SecondDigit = New System.Windows.Forms.CheckBox()
        Me.Chk_ThirdDigit = New System.Windows.Forms.CheckBox()
        Me.Chk_FourthDigit = New System.Windows.Forms.CheckBox()
        Me.Chk_FirstTwoDigits = New System.Windows.Forms.CheckBox()
        Me.Chk_FirstThreeDigits = New System.Windows.Forms.CheckBox()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Grb_SelectLocation = New System.Windows.Forms.GroupBox()
        Me.Btn_Selectpath = New System.Windows.Forms.Button()
        Me.Txt_TempName = New System.Windows.Forms.TextBox()
        Me.Txt_ExistingLocation = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Rb_ExistingWorkbook = New System.Windows.Forms.RadioButton()
        Me.Rb_NewWorkbook = New System.Windows.Forms.RadioButton()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Chk_IndexSheet = New System.Windows.Forms.CheckBox()
        Me.Rb_Sum2Flds = New System.Windows.Forms.RadioButton()
        Me.Rb_SingleFld = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Cbo_SecondaryFld = New System.Windows.Forms.ComboBox()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TopLast = New System.Windows.Forms.TabPage()
        Me.tabDataTopLast = New System.Windows.Forms.CustomTabControl()
        Me.GroupBox1.SuspendLayout()
        Me.Grb_SelectLocation.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.TopLast.SuspendLayout()
        Me.tabDataTopLast.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnHelp
        '
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnGenerate
        '
        resources.ApplyResources(Me.btnGenerate, "btnGenerate")
        Me.btnGenerate.Name = "btnGenerate"
        Me.btnGenerate.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'cboSelectNumericField
        '
        Me.cboSelectNumericField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSelectNumericField.FormattingEnabled = True
        resources.ApplyResources(Me.cboSelectNumericField, "cboSelectNumericField")
        Me.cboSelectNumericField.Name = "cboSelectNumericField"
        '
        'lblSelectNumericField
        '
        resources.ApplyResources(Me.lblSelectNumericField, "lblSelectNumericField")
        Me.lblSelectNumericField.Name = "lblSelectNumericField"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_FirstDigit)
        Me.GroupBox1.Controls.Add(Me.Chk_SecondDigit)
        Me.GroupBox1.Controls.Add(Me.Chk_ThirdDigit)
        Me.GroupBox1.Controls.Add(Me.Chk_FourthDigit)
        Me.GroupBox1.Controls.Add(Me.Chk_FirstTwoDigits)
        Me.GroupBox1.Controls.Add(Me.Chk_FirstThreeDigits)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Chk_FirstDigit
        '
        resources.ApplyResources(Me.Chk_FirstDigit, "Chk_FirstDigit")
        Me.Chk_FirstDigit.Name = "Chk_FirstDigit"
        Me.Chk_FirstDigit.UseVisualStyleBackColor = True
        '
        'Chk_SecondDigit
        '
        resources.ApplyResources(Me.Chk_SecondDigit, "Chk_SecondDigit")
        Me.Chk_SecondDigit.Name = "Chk_SecondDigit"
        Me.Chk_SecondDigit.UseVisualStyleBackColor = True
        '
        'Chk_ThirdDigit
        '
        resources.ApplyResources(Me.Chk_ThirdDigit, "Chk_ThirdDigit")
        Me.Chk_ThirdDigit.Name = "Chk_ThirdDigit"
        Me.Chk_ThirdDigit.UseVisualStyleBackColor = True
        '
        'Chk_FourthDigit
        '
        resources.ApplyResources(Me.Chk_FourthDigit, "Chk_FourthDigit")
        Me.Chk_FourthDigit.Name = "Chk_FourthDigit"
        Me.Chk_FourthDigit.UseVisualStyleBackColor = True
        '
        'Chk_FirstTwoDigits
        '
        resources.ApplyResources(Me.Chk_FirstTwoDigits, "Chk_FirstTwoDigits")
        Me.Chk_FirstTwoDigits.Name = "Chk_FirstTwoDigits"
        Me.Chk_FirstTwoDigits.UseVisualStyleBackColor = True
        '
        'Chk_FirstThreeDigits
        '
        resources.ApplyResources(Me.Chk_FirstThreeDigits, "Chk_FirstThreeDigits")
        Me.Chk_FirstThreeDigits.Name = "Chk_FirstThreeDigits"
        Me.Chk_FirstThreeDigits.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll
        '
        resources.ApplyResources(Me.Chk_SelectAll, "Chk_SelectAll")
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Grb_SelectLocation
        '
        Me.Grb_SelectLocation.Controls.Add(Me.Btn_Selectpath)
        Me.Grb_SelectLocation.Controls.Add(Me.Txt_TempName)
        Me.Grb_SelectLocation.Controls.Add(Me.Txt_ExistingLocation)
        Me.Grb_SelectLocation.Controls.Add(Me.Label3)
        Me.Grb_SelectLocation.Controls.Add(Me.Rb_ExistingWorkbook)
        Me.Grb_SelectLocation.Controls.Add(Me.Rb_NewWorkbook)
        resources.ApplyResources(Me.Grb_SelectLocation, "Grb_SelectLocation")
        Me.Grb_SelectLocation.Name = "Grb_SelectLocation"
        Me.Grb_SelectLocation.TabStop = False
        '
        'Btn_Selectpath
        '
        resources.ApplyResources(Me.Btn_Selectpath, "Btn_Selectpath")
        Me.Btn_Selectpath.Name = "Btn_Selectpath"
        Me.Btn_Selectpath.UseVisualStyleBackColor = True
        '
        'Txt_TempName
        '
        resources.ApplyResources(Me.Txt_TempName, "Txt_TempName")
        Me.Txt_TempName.Name = "Txt_TempName"
        '
        'Txt_ExistingLocation
        '
        resources.ApplyResources(Me.Txt_ExistingLocation, "Txt_ExistingLocation")
        Me.Txt_ExistingLocation.Name = "Txt_ExistingLocation"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Rb_ExistingWorkbook
        '
        resources.ApplyResources(Me.Rb_ExistingWorkbook, "Rb_ExistingWorkbook")
        Me.Rb_ExistingWorkbook.Checked = True
        Me.Rb_ExistingWorkbook.Name = "Rb_ExistingWorkbook"
        Me.Rb_ExistingWorkbook.TabStop = True
        Me.Rb_ExistingWorkbook.UseVisualStyleBackColor = True
        '
        'Rb_NewWorkbook
        '
        resources.ApplyResources(Me.Rb_NewWorkbook, "Rb_NewWorkbook")
        Me.Rb_NewWorkbook.Name = "Rb_NewWorkbook"
        Me.Rb_NewWorkbook.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Chk_IndexSheet
        '
        resources.ApplyResources(Me.Chk_IndexSheet, "Chk_IndexSheet")
        Me.Chk_IndexSheet.Checked = True
        Me.Chk_IndexSheet.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_IndexSheet.Name = "Chk_IndexSheet"
        Me.Chk_IndexSheet.UseVisualStyleBackColor = True
        '
        'Rb_Sum2Flds
        '
        resources.ApplyResources(Me.Rb_Sum2Flds, "Rb_Sum2Flds")
        Me.Rb_Sum2Flds.Name = "Rb_Sum2Flds"
        Me.Rb_Sum2Flds.UseVisualStyleBackColor = True
        '
        'Rb_SingleFld
        '
        resources.ApplyResources(Me.Rb_SingleFld, "Rb_SingleFld")
        Me.Rb_SingleFld.Checked = True
        Me.Rb_SingleFld.Name = "Rb_SingleFld"
        Me.Rb_SingleFld.TabStop = True
        Me.Rb_SingleFld.UseVisualStyleBackColor = True
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Cbo_SecondaryFld
        '
        Me.Cbo_SecondaryFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SecondaryFld.FormattingEnabled = True
        resources.ApplyResources(Me.Cbo_SecondaryFld, "Cbo_SecondaryFld")
        Me.Cbo_SecondaryFld.Name = "Cbo_SecondaryFld"
        '
        'DataGridViewTextBoxColumn2
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn3, "DataGridViewTextBoxColumn3")
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn1
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn4, "DataGridViewTextBoxColumn4")
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'DataGridViewTextBoxColumn7
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn7, "DataGridViewTextBoxColumn7")
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        '
        'DataGridViewTextBoxColumn6
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn6, "DataGridViewTextBoxColumn6")
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        '
        'DataGridViewTextBoxColumn5
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn5, "DataGridViewTextBoxColumn5")
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'DataGridViewTextBoxColumn8
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn8, "DataGridViewTextBoxColumn8")
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Name = "Label2"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Name = "Label4"
        '
        'Btn_QuickTip
        '
        resources.ApplyResources(Me.Btn_QuickTip, "Btn_QuickTip")
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Chk_LstSelFldSelAll
        '
        resources.ApplyResources(Me.Chk_LstSelFldSelAll, "Chk_LstSelFldSelAll")
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        resources.ApplyResources(Me.Lst_SelInputFld, "Lst_SelInputFld")
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Lst_SelInputFld)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        '
        'TopLast
        '
        resources.ApplyResources(Me.TopLast, "TopLast")
        Me.TopLast.BackColor = System.Drawing.SystemColors.Control
        Me.TopLast.Controls.Add(Me.Rb_SingleFld)
        Me.TopLast.Controls.Add(Me.GroupBox1)
        Me.TopLast.Controls.Add(Me.Label4)
        Me.TopLast.Controls.Add(Me.Chk_SelectAll)
        Me.TopLast.Controls.Add(Me.Label2)
        Me.TopLast.Controls.Add(Me.Grb_SelectLocation)
        Me.TopLast.Controls.Add(Me.Cbo_SecondaryFld)
        Me.TopLast.Controls.Add(Me.Chk_IndexSheet)
        Me.TopLast.Controls.Add(Me.Label1)
        Me.TopLast.Controls.Add(Me.lblSelectNumericField)
        Me.TopLast.Controls.Add(Me.Rb_Sum2Flds)
        Me.TopLast.Controls.Add(Me.cboSelectNumericField)
        Me.TopLast.Controls.Add(Me.Label6)
        Me.TopLast.Name = "TopLast"
        '
        'tabDataTopLast
        '
        Me.tabDataTopLast.Controls.Add(Me.TopLast)
        Me.tabDataTopLast.Controls.Add(Me.TabPage1)
        Me.tabDataTopLast.DisplayStyle = System.Windows.Forms.TabStyle.Dot
        Me.tabDataTopLast.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabDataTopLast.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabDataTopLast.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabDataTopLast.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabDataTopLast.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabDataTopLast.DisplayStyleProvider.FocusTrack = False
        Me.tabDataTopLast.DisplayStyleProvider.HotTrack = True
        Me.tabDataTopLast.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabDataTopLast.DisplayStyleProvider.Opacity = 1.0!
        Me.tabDataTopLast.DisplayStyleProvider.Overlap = 16
        Me.tabDataTopLast.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabDataTopLast.DisplayStyleProvider.Radius = 16
        Me.tabDataTopLast.DisplayStyleProvider.ShowTabCloser = False
        Me.tabDataTopLast.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabDataTopLast.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabDataTopLast.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabDataTopLast.HotTrack = True
        resources.ApplyResources(Me.tabDataTopLast, "tabDataTopLast")
        Me.tabDataTopLast.Name = "tabDataTopLast"
        Me.tabDataTopLast.SelectedIndex = 0
        '
        'FrmBenfordsLaw
        '
        Me.AcceptButton = Me.btnGenerate
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.tabDataTopLast)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnGenerate)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmBenfordsLaw"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Grb_SelectLocation.ResumeLayout(False)
        Me.Grb_SelectLocation.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TopLast.ResumeLayout(False)
        Me.TopLast.PerformLayout()
        Me.tabDataTopLast.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnHelp As Button
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents btnGenerate As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents DataGridViewTextBoxColumn8 As DataGridViewTextBoxColumn
    Friend WithEvents cboSelectNumericField As ComboBox
    Friend WithEvents lblSelectNumericField As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Chk_FirstDigit As CheckBox
    Friend WithEvents Chk_SecondDigit As CheckBox
    Friend WithEvents Chk_ThirdDigit As CheckBox
    Friend WithEvents Chk_FourthDigit As CheckBox
    Friend WithEvents Chk_FirstTwoDigits As CheckBox
    Friend WithEvents Chk_FirstThreeDigits As CheckBox
End Class
