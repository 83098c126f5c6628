Partial Class Frm_Compute_Compare
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Compute_Compare))
        Me.btnNumRemove = New System.Windows.Forms.Button()
        Me.lstAuthSecNumFlds = New System.Windows.Forms.ListBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.GrpBoxAnalysisClassifyAccumulateDummy = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.ChkSelectAll = New System.Windows.Forms.CheckBox()
        Me.lvSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.lblAvailablefields = New System.Windows.Forms.Label()
        Me.grpBy = New System.Windows.Forms.TabPage()
        Me.GrpBoxGroupOn = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Btn_Add = New System.Windows.Forms.Button()
        Me.Txt_SelectedComputeCond = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Cbo_ComputeCond = New System.Windows.Forms.ComboBox()
        Me.GrpBoxSelectMatchingFields = New System.Windows.Forms.GroupBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.lstDifferenceFlds = New System.Windows.Forms.ListBox()
        Me.Lbl_Sec_TotFld = New System.Windows.Forms.Label()
        Me.Lbl_PriTotFld = New System.Windows.Forms.Label()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Rb_Comp_FromResults = New System.Windows.Forms.RadioButton()
        Me.Rb_Comp_Default = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Chk_Between = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Rb_Enter = New System.Windows.Forms.RadioButton()
        Me.Rb_Select = New System.Windows.Forms.RadioButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CboInteger = New System.Windows.Forms.ComboBox()
        Me.lstAuthNumPriFlds = New System.Windows.Forms.ListBox()
        Me.lstAuthMatchingNumFlds = New System.Windows.Forms.ListBox()
        Me.Grp_FrmEntered = New System.Windows.Forms.GroupBox()
        Me.Lbl_From = New System.Windows.Forms.Label()
        Me.Lbl_To = New System.Windows.Forms.Label()
        Me.Txt_EnteredTo = New System.Windows.Forms.TextBox()
        Me.Txt_Entered = New System.Windows.Forms.TextBox()
        Me.Grp_Default = New System.Windows.Forms.GroupBox()
        Me.ConditionRange = New System.Windows.Forms.TabPage()
        Me.GrpBoxAnalysisClassifyConditionRngedummy = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Rb_ResultCondition = New System.Windows.Forms.RadioButton()
        Me.Rb_DefaultCondition = New System.Windows.Forms.RadioButton()
        Me.GrpBoxRangeDummy = New System.Windows.Forms.GroupBox()
        Me.txtTo = New System.Windows.Forms.NumericUpDown()
        Me.txtFrom = New System.Windows.Forms.NumericUpDown()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.OptRange = New System.Windows.Forms.RadioButton()
        Me.OptAll = New System.Windows.Forms.RadioButton()
        Me.GrpBoxConditionDummy = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblEnterQuery = New System.Windows.Forms.Label()
        Me.txtCondition = New System.Windows.Forms.TextBox()
        Me.CmdFX = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Chk_DisFld_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_DisplayFlds = New System.Windows.Forms.CheckedListBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GrpBoxAnalysisClassifyAccumulateDummy.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.grpBy.SuspendLayout()
        Me.GrpBoxGroupOn.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GrpBoxSelectMatchingFields.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Grp_FrmEntered.SuspendLayout()
        Me.Grp_Default.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxAnalysisClassifyConditionRngedummy.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnNumRemove
        '
        Me.btnNumRemove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnNumRemove.Location = New System.Drawing.Point(7, 256)
        Me.btnNumRemove.Name = "btnNumRemove"
        Me.btnNumRemove.Size = New System.Drawing.Size(66, 22)
        Me.btnNumRemove.TabIndex = 2
        Me.btnNumRemove.Text = "Remove"
        Me.btnNumRemove.UseVisualStyleBackColor = True
        '
        'lstAuthSecNumFlds
        '
        Me.lstAuthSecNumFlds.FormattingEnabled = True
        Me.lstAuthSecNumFlds.Location = New System.Drawing.Point(2, 10)
        Me.lstAuthSecNumFlds.Name = "lstAuthSecNumFlds"
        Me.lstAuthSecNumFlds.Size = New System.Drawing.Size(160, 134)
        Me.lstAuthSecNumFlds.TabIndex = 19
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(436, 433)
        Me.TableLayoutPanel1.TabIndex = 10
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdCancel, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdHelp, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdOK, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 395)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(430, 35)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(83, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 28)
        Me.Btn_QuickTip.TabIndex = 60
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(353, 3)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(74, 29)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        Me.cmdHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdHelp.Location = New System.Drawing.Point(3, 3)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(74, 29)
        Me.cmdHelp.TabIndex = 5
        Me.cmdHelp.Text = "&Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdOK.Location = New System.Drawing.Point(273, 3)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(74, 29)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "O&K"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Input)
        Me.TabControl1.Controls.Add(Me.grpBy)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.ConditionRange)
        Me.TabControl1.Controls.Add(Me.TabPage2)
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
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(430, 386)
        Me.TabControl1.TabIndex = 4
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlClassifyInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GrpBoxAnalysisClassifyAccumulateDummy)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(422, 355)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'GrpBoxAnalysisClassifyAccumulateDummy
        '
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.GroupBox7)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.ChkSelectAll)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.lvSelFlds)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Controls.Add(Me.lblAvailablefields)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Location = New System.Drawing.Point(3, 3)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Name = "GrpBoxAnalysisClassifyAccumulateDummy"
        Me.GrpBoxAnalysisClassifyAccumulateDummy.Size = New System.Drawing.Size(416, 349)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.TabIndex = 2
        Me.GrpBoxAnalysisClassifyAccumulateDummy.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Rb_ExcelSheet)
        Me.GroupBox7.Controls.Add(Me.Rb_ResultForm)
        Me.GroupBox7.Location = New System.Drawing.Point(18, 262)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(397, 64)
        Me.GroupBox7.TabIndex = 47
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Display Results In :"
        '
        'Rb_ExcelSheet
        '
        Me.Rb_ExcelSheet.AutoSize = True
        Me.Rb_ExcelSheet.Location = New System.Drawing.Point(216, 30)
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
        Me.Rb_ResultForm.Location = New System.Drawing.Point(91, 30)
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.Size = New System.Drawing.Size(81, 17)
        Me.Rb_ResultForm.TabIndex = 0
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.Text = "Result Form"
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'ChkSelectAll
        '
        Me.ChkSelectAll.AutoSize = True
        Me.ChkSelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ChkSelectAll.Location = New System.Drawing.Point(32, 232)
        Me.ChkSelectAll.Name = "ChkSelectAll"
        Me.ChkSelectAll.Size = New System.Drawing.Size(70, 17)
        Me.ChkSelectAll.TabIndex = 18
        Me.ChkSelectAll.Text = "Select &All"
        Me.ChkSelectAll.UseVisualStyleBackColor = True
        '
        'lvSelFlds
        '
        Me.lvSelFlds.CheckOnClick = True
        Me.lvSelFlds.FormattingEnabled = True
        Me.lvSelFlds.Location = New System.Drawing.Point(32, 42)
        Me.lvSelFlds.Name = "lvSelFlds"
        Me.lvSelFlds.Size = New System.Drawing.Size(341, 184)
        Me.lvSelFlds.TabIndex = 17
        '
        'lblAvailablefields
        '
        Me.lblAvailablefields.AutoSize = True
        Me.lblAvailablefields.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblAvailablefields.Location = New System.Drawing.Point(29, 16)
        Me.lblAvailablefields.Name = "lblAvailablefields"
        Me.lblAvailablefields.Size = New System.Drawing.Size(73, 13)
        Me.lblAvailablefields.TabIndex = 16
        Me.lblAvailablefields.Text = "Select Fields :"
        '
        'grpBy
        '
        Me.grpBy.BackColor = System.Drawing.SystemColors.Window
        Me.grpBy.Controls.Add(Me.GrpBoxGroupOn)
        Me.grpBy.Location = New System.Drawing.Point(4, 27)
        Me.grpBy.Name = "grpBy"
        Me.grpBy.Size = New System.Drawing.Size(422, 355)
        Me.grpBy.TabIndex = 2
        Me.grpBy.Text = "Group By"
        '
        'GrpBoxGroupOn
        '
        Me.GrpBoxGroupOn.BackColor = System.Drawing.SystemColors.Control
        Me.GrpBoxGroupOn.Controls.Add(Me.Label1)
        Me.GrpBoxGroupOn.Controls.Add(Me.lstGrpSelFlds)
        Me.GrpBoxGroupOn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxGroupOn.Location = New System.Drawing.Point(0, 0)
        Me.GrpBoxGroupOn.Name = "GrpBoxGroupOn"
        Me.GrpBoxGroupOn.Size = New System.Drawing.Size(422, 355)
        Me.GrpBoxGroupOn.TabIndex = 2
        Me.GrpBoxGroupOn.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(15, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "Selected Fields:"
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.CheckOnClick = True
        Me.lstGrpSelFlds.FormattingEnabled = True
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(18, 44)
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(341, 184)
        Me.lstGrpSelFlds.TabIndex = 37
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.TabPage4.Controls.Add(Me.Label11)
        Me.TabPage4.Controls.Add(Me.Lst_SelInputFld)
        Me.TabPage4.Location = New System.Drawing.Point(4, 27)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(422, 355)
        Me.TabPage4.TabIndex = 7
        Me.TabPage4.Text = "Select Fields"
        '
        'Chk_LstSelFldSelAll
        '
        Me.Chk_LstSelFldSelAll.AutoSize = True
        Me.Chk_LstSelFldSelAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_LstSelFldSelAll.Location = New System.Drawing.Point(44, 227)
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_LstSelFldSelAll.TabIndex = 47
        Me.Chk_LstSelFldSelAll.Text = "Select &All"
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(41, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(82, 13)
        Me.Label11.TabIndex = 46
        Me.Label11.Text = "Selected Fields:"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(44, 52)
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(341, 154)
        Me.Lst_SelInputFld.TabIndex = 45
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.Label3)
        Me.TabPage3.Controls.Add(Me.Btn_Add)
        Me.TabPage3.Controls.Add(Me.Txt_SelectedComputeCond)
        Me.TabPage3.Controls.Add(Me.Label5)
        Me.TabPage3.Controls.Add(Me.Label4)
        Me.TabPage3.Controls.Add(Me.Label2)
        Me.TabPage3.Controls.Add(Me.Cbo_ComputeCond)
        Me.TabPage3.Controls.Add(Me.GrpBoxSelectMatchingFields)
        Me.TabPage3.Controls.Add(Me.Lbl_Sec_TotFld)
        Me.TabPage3.Controls.Add(Me.Lbl_PriTotFld)
        Me.TabPage3.Controls.Add(Me.ListBox2)
        Me.TabPage3.Controls.Add(Me.ListBox1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 27)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(422, 355)
        Me.TabPage3.TabIndex = 5
        Me.TabPage3.Text = "Compute"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(303, 232)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 79
        Me.Label3.Text = "STEP 4:"
        '
        'Btn_Add
        '
        Me.Btn_Add.Location = New System.Drawing.Point(353, 229)
        Me.Btn_Add.Margin = New System.Windows.Forms.Padding(2)
        Me.Btn_Add.Name = "Btn_Add"
        Me.Btn_Add.Size = New System.Drawing.Size(68, 20)
        Me.Btn_Add.TabIndex = 26
        Me.Btn_Add.Text = "Add"
        Me.Btn_Add.UseVisualStyleBackColor = True
        '
        'Txt_SelectedComputeCond
        '
        Me.Txt_SelectedComputeCond.Location = New System.Drawing.Point(5, 193)
        Me.Txt_SelectedComputeCond.Margin = New System.Windows.Forms.Padding(2)
        Me.Txt_SelectedComputeCond.Multiline = True
        Me.Txt_SelectedComputeCond.Name = "Txt_SelectedComputeCond"
        Me.Txt_SelectedComputeCond.Size = New System.Drawing.Size(416, 33)
        Me.Txt_SelectedComputeCond.TabIndex = 78
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(191, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 77
        Me.Label5.Text = "STEP 2:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(303, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 76
        Me.Label4.Text = "STEP 3:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(46, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 75
        Me.Label2.Text = "STEP 1:"
        '
        'Cbo_ComputeCond
        '
        Me.Cbo_ComputeCond.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_ComputeCond.FormattingEnabled = True
        Me.Cbo_ComputeCond.Location = New System.Drawing.Point(181, 106)
        Me.Cbo_ComputeCond.Name = "Cbo_ComputeCond"
        Me.Cbo_ComputeCond.Size = New System.Drawing.Size(66, 21)
        Me.Cbo_ComputeCond.TabIndex = 26
        '
        'GrpBoxSelectMatchingFields
        '
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.btnRemove)
        Me.GrpBoxSelectMatchingFields.Controls.Add(Me.lstDifferenceFlds)
        Me.GrpBoxSelectMatchingFields.Location = New System.Drawing.Point(7, 256)
        Me.GrpBoxSelectMatchingFields.Name = "GrpBoxSelectMatchingFields"
        Me.GrpBoxSelectMatchingFields.Size = New System.Drawing.Size(415, 96)
        Me.GrpBoxSelectMatchingFields.TabIndex = 25
        Me.GrpBoxSelectMatchingFields.TabStop = False
        Me.GrpBoxSelectMatchingFields.Text = "Selected Computed Field(s):"
        '
        'btnRemove
        '
        Me.btnRemove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRemove.Location = New System.Drawing.Point(12, 69)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(73, 22)
        Me.btnRemove.TabIndex = 25
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'lstDifferenceFlds
        '
        Me.lstDifferenceFlds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDifferenceFlds.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lstDifferenceFlds.FormattingEnabled = True
        Me.lstDifferenceFlds.Location = New System.Drawing.Point(12, 21)
        Me.lstDifferenceFlds.Name = "lstDifferenceFlds"
        Me.lstDifferenceFlds.Size = New System.Drawing.Size(375, 43)
        Me.lstDifferenceFlds.TabIndex = 1
        '
        'Lbl_Sec_TotFld
        '
        Me.Lbl_Sec_TotFld.AutoSize = True
        Me.Lbl_Sec_TotFld.Location = New System.Drawing.Point(248, 27)
        Me.Lbl_Sec_TotFld.Name = "Lbl_Sec_TotFld"
        Me.Lbl_Sec_TotFld.Size = New System.Drawing.Size(121, 13)
        Me.Lbl_Sec_TotFld.TabIndex = 23
        Me.Lbl_Sec_TotFld.Text = "Select field to compute :"
        '
        'Lbl_PriTotFld
        '
        Me.Lbl_PriTotFld.AutoSize = True
        Me.Lbl_PriTotFld.Location = New System.Drawing.Point(4, 27)
        Me.Lbl_PriTotFld.Name = "Lbl_PriTotFld"
        Me.Lbl_PriTotFld.Size = New System.Drawing.Size(121, 13)
        Me.Lbl_PriTotFld.TabIndex = 22
        Me.Lbl_PriTotFld.Text = "Select field to compute :"
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Location = New System.Drawing.Point(250, 50)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(172, 134)
        Me.ListBox2.TabIndex = 21
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(5, 50)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(173, 134)
        Me.ListBox1.TabIndex = 20
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.GroupBox6)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(422, 355)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "Compare"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Rb_Comp_FromResults)
        Me.GroupBox6.Controls.Add(Me.Rb_Comp_Default)
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Location = New System.Drawing.Point(5, 9)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(415, 53)
        Me.GroupBox6.TabIndex = 17
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Compare Condition :"
        '
        'Rb_Comp_FromResults
        '
        Me.Rb_Comp_FromResults.AutoSize = True
        Me.Rb_Comp_FromResults.Location = New System.Drawing.Point(225, 22)
        Me.Rb_Comp_FromResults.Name = "Rb_Comp_FromResults"
        Me.Rb_Comp_FromResults.Size = New System.Drawing.Size(86, 17)
        Me.Rb_Comp_FromResults.TabIndex = 1
        Me.Rb_Comp_FromResults.TabStop = True
        Me.Rb_Comp_FromResults.Text = "From Results"
        Me.Rb_Comp_FromResults.UseVisualStyleBackColor = True
        '
        'Rb_Comp_Default
        '
        Me.Rb_Comp_Default.AutoSize = True
        Me.Rb_Comp_Default.Checked = True
        Me.Rb_Comp_Default.Location = New System.Drawing.Point(104, 22)
        Me.Rb_Comp_Default.Name = "Rb_Comp_Default"
        Me.Rb_Comp_Default.Size = New System.Drawing.Size(59, 17)
        Me.Rb_Comp_Default.TabIndex = 0
        Me.Rb_Comp_Default.TabStop = True
        Me.Rb_Comp_Default.Text = "Default"
        Me.Rb_Comp_Default.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(37, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 75
        Me.Label8.Text = "STEP 1:"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Chk_Between)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.Rb_Enter)
        Me.GroupBox5.Controls.Add(Me.Rb_Select)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.btnNumRemove)
        Me.GroupBox5.Controls.Add(Me.CboInteger)
        Me.GroupBox5.Controls.Add(Me.lstAuthNumPriFlds)
        Me.GroupBox5.Controls.Add(Me.lstAuthMatchingNumFlds)
        Me.GroupBox5.Controls.Add(Me.Grp_Default)
        Me.GroupBox5.Controls.Add(Me.Grp_FrmEntered)
        Me.GroupBox5.Location = New System.Drawing.Point(5, 70)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(415, 284)
        Me.GroupBox5.TabIndex = 16
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Select Condition for Compare :"
        '
        'Chk_Between
        '
        Me.Chk_Between.AutoSize = True
        Me.Chk_Between.Location = New System.Drawing.Point(173, 70)
        Me.Chk_Between.Name = "Chk_Between"
        Me.Chk_Between.Size = New System.Drawing.Size(68, 17)
        Me.Chk_Between.TabIndex = 83
        Me.Chk_Between.Text = "Between"
        Me.Chk_Between.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(160, 13)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(81, 13)
        Me.Label12.TabIndex = 82
        Me.Label12.Text = "Compare From :"
        '
        'Rb_Enter
        '
        Me.Rb_Enter.AutoSize = True
        Me.Rb_Enter.Location = New System.Drawing.Point(321, 12)
        Me.Rb_Enter.Margin = New System.Windows.Forms.Padding(2)
        Me.Rb_Enter.Name = "Rb_Enter"
        Me.Rb_Enter.Size = New System.Drawing.Size(92, 17)
        Me.Rb_Enter.TabIndex = 81
        Me.Rb_Enter.Text = "Entered Value"
        Me.Rb_Enter.UseVisualStyleBackColor = True
        '
        'Rb_Select
        '
        Me.Rb_Select.AutoSize = True
        Me.Rb_Select.Checked = True
        Me.Rb_Select.Location = New System.Drawing.Point(246, 12)
        Me.Rb_Select.Margin = New System.Windows.Forms.Padding(2)
        Me.Rb_Select.Name = "Rb_Select"
        Me.Rb_Select.Size = New System.Drawing.Size(69, 17)
        Me.Rb_Select.TabIndex = 80
        Me.Rb_Select.TabStop = True
        Me.Rb_Select.Text = "Selection"
        Me.Rb_Select.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(184, 98)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 78
        Me.Label9.Text = "STEP 4:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(265, 37)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 77
        Me.Label6.Text = "STEP 3:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(37, 37)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 76
        Me.Label7.Text = "STEP 2:"
        '
        'CboInteger
        '
        Me.CboInteger.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboInteger.FormattingEnabled = True
        Me.CboInteger.Items.AddRange(New Object() {"=", "<", ">", "<=", ">=", "<>"})
        Me.CboInteger.Location = New System.Drawing.Point(172, 116)
        Me.CboInteger.Name = "CboInteger"
        Me.CboInteger.Size = New System.Drawing.Size(70, 21)
        Me.CboInteger.TabIndex = 10
        '
        'lstAuthNumPriFlds
        '
        Me.lstAuthNumPriFlds.FormattingEnabled = True
        Me.lstAuthNumPriFlds.Location = New System.Drawing.Point(7, 59)
        Me.lstAuthNumPriFlds.Name = "lstAuthNumPriFlds"
        Me.lstAuthNumPriFlds.Size = New System.Drawing.Size(160, 134)
        Me.lstAuthNumPriFlds.TabIndex = 18
        '
        'lstAuthMatchingNumFlds
        '
        Me.lstAuthMatchingNumFlds.FormattingEnabled = True
        Me.lstAuthMatchingNumFlds.Location = New System.Drawing.Point(8, 207)
        Me.lstAuthMatchingNumFlds.Name = "lstAuthMatchingNumFlds"
        Me.lstAuthMatchingNumFlds.Size = New System.Drawing.Size(401, 43)
        Me.lstAuthMatchingNumFlds.TabIndex = 1
        '
        'Grp_FrmEntered
        '
        Me.Grp_FrmEntered.Controls.Add(Me.Lbl_From)
        Me.Grp_FrmEntered.Controls.Add(Me.Lbl_To)
        Me.Grp_FrmEntered.Controls.Add(Me.Txt_EnteredTo)
        Me.Grp_FrmEntered.Controls.Add(Me.Txt_Entered)
        Me.Grp_FrmEntered.Location = New System.Drawing.Point(246, 59)
        Me.Grp_FrmEntered.Margin = New System.Windows.Forms.Padding(2)
        Me.Grp_FrmEntered.Name = "Grp_FrmEntered"
        Me.Grp_FrmEntered.Padding = New System.Windows.Forms.Padding(2)
        Me.Grp_FrmEntered.Size = New System.Drawing.Size(162, 138)
        Me.Grp_FrmEntered.TabIndex = 80
        Me.Grp_FrmEntered.TabStop = False
        '
        'Lbl_From
        '
        Me.Lbl_From.AutoSize = True
        Me.Lbl_From.Location = New System.Drawing.Point(4, 39)
        Me.Lbl_From.Name = "Lbl_From"
        Me.Lbl_From.Size = New System.Drawing.Size(36, 13)
        Me.Lbl_From.TabIndex = 3
        Me.Lbl_From.Text = "From :"
        Me.Lbl_From.Visible = False
        '
        'Lbl_To
        '
        Me.Lbl_To.AutoSize = True
        Me.Lbl_To.Location = New System.Drawing.Point(4, 86)
        Me.Lbl_To.Name = "Lbl_To"
        Me.Lbl_To.Size = New System.Drawing.Size(26, 13)
        Me.Lbl_To.TabIndex = 2
        Me.Lbl_To.Text = "To :"
        Me.Lbl_To.Visible = False
        '
        'Txt_EnteredTo
        '
        Me.Txt_EnteredTo.Location = New System.Drawing.Point(4, 104)
        Me.Txt_EnteredTo.Margin = New System.Windows.Forms.Padding(2)
        Me.Txt_EnteredTo.Multiline = True
        Me.Txt_EnteredTo.Name = "Txt_EnteredTo"
        Me.Txt_EnteredTo.Size = New System.Drawing.Size(154, 20)
        Me.Txt_EnteredTo.TabIndex = 1
        Me.Txt_EnteredTo.Visible = False
        '
        'Txt_Entered
        '
        Me.Txt_Entered.Location = New System.Drawing.Point(4, 57)
        Me.Txt_Entered.Margin = New System.Windows.Forms.Padding(2)
        Me.Txt_Entered.Multiline = True
        Me.Txt_Entered.Name = "Txt_Entered"
        Me.Txt_Entered.Size = New System.Drawing.Size(154, 20)
        Me.Txt_Entered.TabIndex = 0
        '
        'Grp_Default
        '
        Me.Grp_Default.Controls.Add(Me.lstAuthSecNumFlds)
        Me.Grp_Default.Location = New System.Drawing.Point(246, 50)
        Me.Grp_Default.Margin = New System.Windows.Forms.Padding(2)
        Me.Grp_Default.Name = "Grp_Default"
        Me.Grp_Default.Padding = New System.Windows.Forms.Padding(2)
        Me.Grp_Default.Size = New System.Drawing.Size(162, 148)
        Me.Grp_Default.TabIndex = 79
        Me.Grp_Default.TabStop = False
        '
        'ConditionRange
        '
        Me.ConditionRange.AccessibleName = "tabCtrlClassifyConditionRange"
        Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
        Me.ConditionRange.Controls.Add(Me.GrpBoxAnalysisClassifyConditionRngedummy)
        Me.ConditionRange.Location = New System.Drawing.Point(4, 27)
        Me.ConditionRange.Name = "ConditionRange"
        Me.ConditionRange.Padding = New System.Windows.Forms.Padding(3)
        Me.ConditionRange.Size = New System.Drawing.Size(422, 355)
        Me.ConditionRange.TabIndex = 1
        Me.ConditionRange.Text = "Condition"
        '
        'GrpBoxAnalysisClassifyConditionRngedummy
        '
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Controls.Add(Me.GroupBox1)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Controls.Add(Me.GrpBoxRangeDummy)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Controls.Add(Me.GrpBoxConditionDummy)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Location = New System.Drawing.Point(7, 7)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Name = "GrpBoxAnalysisClassifyConditionRngedummy"
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Size = New System.Drawing.Size(380, 314)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.TabIndex = 0
        Me.GrpBoxAnalysisClassifyConditionRngedummy.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rb_ResultCondition)
        Me.GroupBox1.Controls.Add(Me.Rb_DefaultCondition)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 19)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(322, 47)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Condition Options :"
        '
        'Rb_ResultCondition
        '
        Me.Rb_ResultCondition.AutoSize = True
        Me.Rb_ResultCondition.Location = New System.Drawing.Point(176, 20)
        Me.Rb_ResultCondition.Name = "Rb_ResultCondition"
        Me.Rb_ResultCondition.Size = New System.Drawing.Size(86, 17)
        Me.Rb_ResultCondition.TabIndex = 1
        Me.Rb_ResultCondition.TabStop = True
        Me.Rb_ResultCondition.Text = "From Results"
        Me.Rb_ResultCondition.UseVisualStyleBackColor = True
        '
        'Rb_DefaultCondition
        '
        Me.Rb_DefaultCondition.AutoSize = True
        Me.Rb_DefaultCondition.Checked = True
        Me.Rb_DefaultCondition.Location = New System.Drawing.Point(73, 20)
        Me.Rb_DefaultCondition.Name = "Rb_DefaultCondition"
        Me.Rb_DefaultCondition.Size = New System.Drawing.Size(59, 17)
        Me.Rb_DefaultCondition.TabIndex = 0
        Me.Rb_DefaultCondition.TabStop = True
        Me.Rb_DefaultCondition.Text = "Default"
        Me.Rb_DefaultCondition.UseVisualStyleBackColor = True
        '
        'GrpBoxRangeDummy
        '
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptRange)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptAll)
        Me.GrpBoxRangeDummy.Location = New System.Drawing.Point(15, 172)
        Me.GrpBoxRangeDummy.Name = "GrpBoxRangeDummy"
        Me.GrpBoxRangeDummy.Size = New System.Drawing.Size(322, 130)
        Me.GrpBoxRangeDummy.TabIndex = 9
        Me.GrpBoxRangeDummy.TabStop = False
        Me.GrpBoxRangeDummy.Text = "Range"
        Me.GrpBoxRangeDummy.Visible = False
        '
        'txtTo
        '
        Me.txtTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTo.Location = New System.Drawing.Point(239, 81)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(77, 20)
        Me.txtTo.TabIndex = 5
        '
        'txtFrom
        '
        Me.txtFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFrom.Location = New System.Drawing.Point(138, 81)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(66, 20)
        Me.txtFrom.TabIndex = 4
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTo.Location = New System.Drawing.Point(210, 83)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(23, 13)
        Me.lblTo.TabIndex = 3
        Me.lblTo.Text = "&To:"
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFrom.Location = New System.Drawing.Point(99, 83)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(33, 13)
        Me.lblFrom.TabIndex = 2
        Me.lblFrom.Text = "Fro&m:"
        '
        'OptRange
        '
        Me.OptRange.AutoSize = True
        Me.OptRange.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptRange.Location = New System.Drawing.Point(19, 81)
        Me.OptRange.Name = "OptRange"
        Me.OptRange.Size = New System.Drawing.Size(57, 17)
        Me.OptRange.TabIndex = 1
        Me.OptRange.Text = "Range"
        Me.OptRange.UseVisualStyleBackColor = True
        '
        'OptAll
        '
        Me.OptAll.AutoSize = True
        Me.OptAll.Checked = True
        Me.OptAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptAll.Location = New System.Drawing.Point(19, 45)
        Me.OptAll.Name = "OptAll"
        Me.OptAll.Size = New System.Drawing.Size(36, 17)
        Me.OptAll.TabIndex = 0
        Me.OptAll.TabStop = True
        Me.OptAll.Text = "All"
        Me.OptAll.UseVisualStyleBackColor = True
        '
        'GrpBoxConditionDummy
        '
        Me.GrpBoxConditionDummy.Controls.Add(Me.Label10)
        Me.GrpBoxConditionDummy.Controls.Add(Me.lblEnterQuery)
        Me.GrpBoxConditionDummy.Controls.Add(Me.txtCondition)
        Me.GrpBoxConditionDummy.Controls.Add(Me.CmdFX)
        Me.GrpBoxConditionDummy.Location = New System.Drawing.Point(15, 82)
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.Size = New System.Drawing.Size(322, 75)
        Me.GrpBoxConditionDummy.TabIndex = 8
        Me.GrpBoxConditionDummy.TabStop = False
        Me.GrpBoxConditionDummy.Text = "Condition (Filter) :"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(6, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(119, 13)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "(CLICK THIS BUTTON)"
        '
        'lblEnterQuery
        '
        Me.lblEnterQuery.AutoSize = True
        Me.lblEnterQuery.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEnterQuery.Location = New System.Drawing.Point(227, 50)
        Me.lblEnterQuery.Name = "lblEnterQuery"
        Me.lblEnterQuery.Size = New System.Drawing.Size(69, 13)
        Me.lblEnterQuery.TabIndex = 1
        Me.lblEnterQuery.Text = "(Enter Query)"
        '
        'txtCondition
        '
        Me.txtCondition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCondition.Location = New System.Drawing.Point(49, 22)
        Me.txtCondition.Multiline = True
        Me.txtCondition.Name = "txtCondition"
        Me.txtCondition.Size = New System.Drawing.Size(267, 25)
        Me.txtCondition.TabIndex = 1
        '
        'CmdFX
        '
        Me.CmdFX.Image = CType(resources.GetObject("CmdFX.Image"), System.Drawing.Image)
        Me.CmdFX.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CmdFX.Location = New System.Drawing.Point(9, 19)
        Me.CmdFX.Name = "CmdFX"
        Me.CmdFX.Size = New System.Drawing.Size(35, 30)
        Me.CmdFX.TabIndex = 0
        Me.CmdFX.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 27)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(422, 355)
        Me.TabPage2.TabIndex = 6
        Me.TabPage2.Text = "Dis.Fields"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Chk_DisFld_SelectAll)
        Me.GroupBox2.Controls.Add(Me.Chk_DisplayFlds)
        Me.GroupBox2.Location = New System.Drawing.Point(25, 25)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(376, 265)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Display Fields :"
        '
        'Chk_DisFld_SelectAll
        '
        Me.Chk_DisFld_SelectAll.AutoSize = True
        Me.Chk_DisFld_SelectAll.Location = New System.Drawing.Point(65, 225)
        Me.Chk_DisFld_SelectAll.Name = "Chk_DisFld_SelectAll"
        Me.Chk_DisFld_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_DisFld_SelectAll.TabIndex = 1
        Me.Chk_DisFld_SelectAll.Text = "Select All"
        Me.Chk_DisFld_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_DisplayFlds
        '
        Me.Chk_DisplayFlds.CheckOnClick = True
        Me.Chk_DisplayFlds.FormattingEnabled = True
        Me.Chk_DisplayFlds.Location = New System.Drawing.Point(65, 34)
        Me.Chk_DisplayFlds.Name = "Chk_DisplayFlds"
        Me.Chk_DisplayFlds.Size = New System.Drawing.Size(276, 184)
        Me.Chk_DisplayFlds.TabIndex = 0
        '
        'Frm_Compute_Compare
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(436, 433)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Compute_Compare"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Compute & Compare"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.ResumeLayout(False)
        Me.GrpBoxAnalysisClassifyAccumulateDummy.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.grpBy.ResumeLayout(False)
        Me.GrpBoxGroupOn.ResumeLayout(False)
        Me.GrpBoxGroupOn.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GrpBoxSelectMatchingFields.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.Grp_FrmEntered.ResumeLayout(False)
        Me.Grp_FrmEntered.PerformLayout()
        Me.Grp_Default.ResumeLayout(False)
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
