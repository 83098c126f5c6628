<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDuplicatesInSameRow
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmDuplicatesInSameRow))
        Me.txtCondition = New System.Windows.Forms.TextBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.ConditionRange = New System.Windows.Forms.TabPage()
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
        Me.CmdFX = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.TabCtrlDataIdentifyDuplicates = New System.Windows.Forms.CustomTabControl()
        Me.FindDuplicateValues = New System.Windows.Forms.TabPage()
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RadioSummary = New System.Windows.Forms.RadioButton()
        Me.RadioDetails = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ChkSelectAll = New System.Windows.Forms.CheckBox()
        Me.lblFieldtoDetect = New System.Windows.Forms.Label()
        Me.cboFieldToDetect = New System.Windows.Forms.CheckedListBox()
        Me.Group = New System.Windows.Forms.TabPage()
        Me.GrpBoxGroupOn = New System.Windows.Forms.GroupBox()
        Me.BtnGroupSRightArrow = New System.Windows.Forms.Button()
        Me.BtnGroupDRightArrow = New System.Windows.Forms.Button()
        Me.BtnGroupSLeftArrow = New System.Windows.Forms.Button()
        Me.BtnGroupDLeftArrow = New System.Windows.Forms.Button()
        Me.BtnGroupPrioritizeUp = New System.Windows.Forms.Button()
        Me.BtnGroupPrioritizeDown = New System.Windows.Forms.Button()
        Me.lstGrpAvlFlds = New System.Windows.Forms.ListBox()
        Me.lstGrpSelFlds = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.TabPage1.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabCtrlDataIdentifyDuplicates.SuspendLayout()
        Me.FindDuplicateValues.SuspendLayout()
        Me.Grp_ResultOption.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Group.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtCondition
        '
        Me.txtCondition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCondition.Location = New System.Drawing.Point(49, 22)
        Me.txtCondition.Multiline = True
        Me.txtCondition.Name = "txtCondition"
        Me.txtCondition.Size = New System.Drawing.Size(340, 25)
        Me.txtCondition.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Lst_SelInputFld)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(436, 301)
        Me.TabPage1.TabIndex = 5
        Me.TabPage1.Text = "Select Fields"
        '
        'Chk_LstSelFldSelAll
        '
        Me.Chk_LstSelFldSelAll.AutoSize = True
        Me.Chk_LstSelFldSelAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_LstSelFldSelAll.Location = New System.Drawing.Point(23, 232)
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_LstSelFldSelAll.TabIndex = 44
        Me.Chk_LstSelFldSelAll.Text = "Select &All"
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(20, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 13)
        Me.Label3.TabIndex = 43
        Me.Label3.Text = "Selected Fields:"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(23, 42)
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(341, 184)
        Me.Lst_SelInputFld.TabIndex = 42
        '
        'ConditionRange
        '
        Me.ConditionRange.AccessibleName = "tabCtrlConditionRange"
        Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
        Me.ConditionRange.Controls.Add(Me.GrpBoxRangeDummy)
        Me.ConditionRange.Controls.Add(Me.GrpBoxConditionDummy)
        Me.ConditionRange.Location = New System.Drawing.Point(4, 27)
        Me.ConditionRange.Name = "ConditionRange"
        Me.ConditionRange.Size = New System.Drawing.Size(436, 301)
        Me.ConditionRange.TabIndex = 3
        Me.ConditionRange.Text = "Condition"
        '
        'GrpBoxRangeDummy
        '
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptRange)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptAll)
        Me.GrpBoxRangeDummy.Location = New System.Drawing.Point(19, 110)
        Me.GrpBoxRangeDummy.Name = "GrpBoxRangeDummy"
        Me.GrpBoxRangeDummy.Size = New System.Drawing.Size(408, 173)
        Me.GrpBoxRangeDummy.TabIndex = 9
        Me.GrpBoxRangeDummy.TabStop = False
        Me.GrpBoxRangeDummy.Text = "Range"
        Me.GrpBoxRangeDummy.Visible = False
        '
        'txtTo
        '
        Me.txtTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTo.Location = New System.Drawing.Point(138, 120)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(116, 20)
        Me.txtTo.TabIndex = 5
        '
        'txtFrom
        '
        Me.txtFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFrom.Location = New System.Drawing.Point(138, 81)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(116, 20)
        Me.txtFrom.TabIndex = 4
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTo.Location = New System.Drawing.Point(109, 122)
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
        Me.GrpBoxConditionDummy.Location = New System.Drawing.Point(19, 20)
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.Size = New System.Drawing.Size(408, 75)
        Me.GrpBoxConditionDummy.TabIndex = 8
        Me.GrpBoxConditionDummy.TabStop = False
        Me.GrpBoxConditionDummy.Text = "Condition"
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
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TabCtrlDataIdentifyDuplicates, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(450, 376)
        Me.TableLayoutPanel1.TabIndex = 8
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.buttonHelp, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.buttonCancel, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.buttonOK, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 341)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(444, 32)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(83, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 28)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'buttonHelp
        '
        Me.buttonHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.buttonHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonHelp.Location = New System.Drawing.Point(3, 3)
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.Size = New System.Drawing.Size(74, 28)
        Me.buttonHelp.TabIndex = 1
        Me.buttonHelp.Text = "&Help"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(367, 3)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(74, 28)
        Me.buttonCancel.TabIndex = 3
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'buttonOK
        '
        Me.buttonOK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(287, 3)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(74, 28)
        Me.buttonOK.TabIndex = 2
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'TabCtrlDataIdentifyDuplicates
        '
        Me.TabCtrlDataIdentifyDuplicates.Controls.Add(Me.FindDuplicateValues)
        Me.TabCtrlDataIdentifyDuplicates.Controls.Add(Me.Group)
        Me.TabCtrlDataIdentifyDuplicates.Controls.Add(Me.TabPage1)
        Me.TabCtrlDataIdentifyDuplicates.Controls.Add(Me.ConditionRange)
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.FocusTrack = False
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.HotTrack = True
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.Opacity = 1.0!
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.Overlap = 16
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.Radius = 16
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.ShowTabCloser = False
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.TabCtrlDataIdentifyDuplicates.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.TabCtrlDataIdentifyDuplicates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabCtrlDataIdentifyDuplicates.HotTrack = True
        Me.TabCtrlDataIdentifyDuplicates.Location = New System.Drawing.Point(3, 3)
        Me.TabCtrlDataIdentifyDuplicates.Name = "TabCtrlDataIdentifyDuplicates"
        Me.TabCtrlDataIdentifyDuplicates.SelectedIndex = 0
        Me.TabCtrlDataIdentifyDuplicates.Size = New System.Drawing.Size(444, 332)
        Me.TabCtrlDataIdentifyDuplicates.TabIndex = 4
        '
        'FindDuplicateValues
        '
        Me.FindDuplicateValues.AccessibleName = "tabCtrlFindDuplicateValues"
        Me.FindDuplicateValues.BackColor = System.Drawing.SystemColors.Control
        Me.FindDuplicateValues.Controls.Add(Me.Grp_ResultOption)
        Me.FindDuplicateValues.Controls.Add(Me.GroupBox1)
        Me.FindDuplicateValues.Location = New System.Drawing.Point(4, 27)
        Me.FindDuplicateValues.Name = "FindDuplicateValues"
        Me.FindDuplicateValues.Padding = New System.Windows.Forms.Padding(3)
        Me.FindDuplicateValues.Size = New System.Drawing.Size(436, 301)
        Me.FindDuplicateValues.TabIndex = 0
        Me.FindDuplicateValues.Text = "Input"
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        Me.Grp_ResultOption.Location = New System.Drawing.Point(2, 265)
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.Size = New System.Drawing.Size(425, 31)
        Me.Grp_ResultOption.TabIndex = 52
        Me.Grp_ResultOption.TabStop = False
        '
        'Rb_ExcelSheet
        '
        Me.Rb_ExcelSheet.AutoSize = True
        Me.Rb_ExcelSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExcelSheet.Location = New System.Drawing.Point(172, 9)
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
        Me.Rb_ResultForm.Location = New System.Drawing.Point(38, 9)
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.Size = New System.Drawing.Size(81, 17)
        Me.Rb_ResultForm.TabIndex = 0
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.Text = "Result Form"
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.RadioSummary)
        Me.GroupBox1.Controls.Add(Me.RadioDetails)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.ChkSelectAll)
        Me.GroupBox1.Controls.Add(Me.lblFieldtoDetect)
        Me.GroupBox1.Controls.Add(Me.cboFieldToDetect)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(425, 257)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(278, 65)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 43
        Me.Label7.Text = "STEP 2:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(11, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "STEP 1:"
        '
        'RadioSummary
        '
        Me.RadioSummary.AutoSize = True
        Me.RadioSummary.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioSummary.Location = New System.Drawing.Point(300, 156)
        Me.RadioSummary.Name = "RadioSummary"
        Me.RadioSummary.Size = New System.Drawing.Size(68, 17)
        Me.RadioSummary.TabIndex = 23
        Me.RadioSummary.TabStop = True
        Me.RadioSummary.Text = "Summary"
        Me.RadioSummary.UseVisualStyleBackColor = True
        '
        'RadioDetails
        '
        Me.RadioDetails.AutoSize = True
        Me.RadioDetails.Checked = True
        Me.RadioDetails.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioDetails.Location = New System.Drawing.Point(300, 121)
        Me.RadioDetails.Name = "RadioDetails"
        Me.RadioDetails.Size = New System.Drawing.Size(57, 17)
        Me.RadioDetails.TabIndex = 22
        Me.RadioDetails.TabStop = True
        Me.RadioDetails.Text = "Details"
        Me.RadioDetails.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(276, 87)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(119, 13)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Select Display Options :"
        '
        'ChkSelectAll
        '
        Me.ChkSelectAll.AutoSize = True
        Me.ChkSelectAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ChkSelectAll.Location = New System.Drawing.Point(14, 230)
        Me.ChkSelectAll.Name = "ChkSelectAll"
        Me.ChkSelectAll.Size = New System.Drawing.Size(70, 17)
        Me.ChkSelectAll.TabIndex = 20
        Me.ChkSelectAll.Text = "Select &All"
        Me.ChkSelectAll.UseVisualStyleBackColor = True
        '
        'lblFieldtoDetect
        '
        Me.lblFieldtoDetect.AutoSize = True
        Me.lblFieldtoDetect.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFieldtoDetect.Location = New System.Drawing.Point(69, 16)
        Me.lblFieldtoDetect.Name = "lblFieldtoDetect"
        Me.lblFieldtoDetect.Size = New System.Drawing.Size(76, 13)
        Me.lblFieldtoDetect.TabIndex = 0
        Me.lblFieldtoDetect.Text = "Field to &Detect"
        '
        'cboFieldToDetect
        '
        Me.cboFieldToDetect.CheckOnClick = True
        Me.cboFieldToDetect.FormattingEnabled = True
        Me.cboFieldToDetect.Location = New System.Drawing.Point(14, 43)
        Me.cboFieldToDetect.Name = "cboFieldToDetect"
        Me.cboFieldToDetect.Size = New System.Drawing.Size(256, 184)
        Me.cboFieldToDetect.TabIndex = 4
        '
        'Group
        '
        Me.Group.Controls.Add(Me.GrpBoxGroupOn)
        Me.Group.Location = New System.Drawing.Point(4, 27)
        Me.Group.Name = "Group"
        Me.Group.Padding = New System.Windows.Forms.Padding(3)
        Me.Group.Size = New System.Drawing.Size(436, 301)
        Me.Group.TabIndex = 4
        Me.Group.Text = "Group By"
        Me.Group.UseVisualStyleBackColor = True
        '
        'GrpBoxGroupOn
        '
        Me.GrpBoxGroupOn.BackColor = System.Drawing.SystemColors.Control
        Me.GrpBoxGroupOn.Controls.Add(Me.BtnGroupSRightArrow)
        Me.GrpBoxGroupOn.Controls.Add(Me.BtnGroupDRightArrow)
        Me.GrpBoxGroupOn.Controls.Add(Me.BtnGroupSLeftArrow)
        Me.GrpBoxGroupOn.Controls.Add(Me.BtnGroupDLeftArrow)
        Me.GrpBoxGroupOn.Controls.Add(Me.BtnGroupPrioritizeUp)
        Me.GrpBoxGroupOn.Controls.Add(Me.BtnGroupPrioritizeDown)
        Me.GrpBoxGroupOn.Controls.Add(Me.lstGrpAvlFlds)
        Me.GrpBoxGroupOn.Controls.Add(Me.lstGrpSelFlds)
        Me.GrpBoxGroupOn.Controls.Add(Me.Label2)
        Me.GrpBoxGroupOn.Controls.Add(Me.Label1)
        Me.GrpBoxGroupOn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrpBoxGroupOn.Location = New System.Drawing.Point(3, 3)
        Me.GrpBoxGroupOn.Name = "GrpBoxGroupOn"
        Me.GrpBoxGroupOn.Size = New System.Drawing.Size(430, 295)
        Me.GrpBoxGroupOn.TabIndex = 8
        Me.GrpBoxGroupOn.TabStop = False
        '
        'BtnGroupSRightArrow
        '
        Me.BtnGroupSRightArrow.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnGroupSRightArrow.Location = New System.Drawing.Point(163, 92)
        Me.BtnGroupSRightArrow.Name = "BtnGroupSRightArrow"
        Me.BtnGroupSRightArrow.Size = New System.Drawing.Size(50, 31)
        Me.BtnGroupSRightArrow.TabIndex = 26
        Me.BtnGroupSRightArrow.Text = ">"
        Me.BtnGroupSRightArrow.UseVisualStyleBackColor = True
        '
        'BtnGroupDRightArrow
        '
        Me.BtnGroupDRightArrow.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnGroupDRightArrow.Location = New System.Drawing.Point(163, 123)
        Me.BtnGroupDRightArrow.Name = "BtnGroupDRightArrow"
        Me.BtnGroupDRightArrow.Size = New System.Drawing.Size(50, 31)
        Me.BtnGroupDRightArrow.TabIndex = 27
        Me.BtnGroupDRightArrow.Text = ">>"
        Me.BtnGroupDRightArrow.UseVisualStyleBackColor = True
        '
        'BtnGroupSLeftArrow
        '
        Me.BtnGroupSLeftArrow.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnGroupSLeftArrow.Location = New System.Drawing.Point(163, 154)
        Me.BtnGroupSLeftArrow.Name = "BtnGroupSLeftArrow"
        Me.BtnGroupSLeftArrow.Size = New System.Drawing.Size(50, 31)
        Me.BtnGroupSLeftArrow.TabIndex = 28
        Me.BtnGroupSLeftArrow.Text = "<"
        Me.BtnGroupSLeftArrow.UseVisualStyleBackColor = True
        '
        'BtnGroupDLeftArrow
        '
        Me.BtnGroupDLeftArrow.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnGroupDLeftArrow.Location = New System.Drawing.Point(163, 185)
        Me.BtnGroupDLeftArrow.Name = "BtnGroupDLeftArrow"
        Me.BtnGroupDLeftArrow.Size = New System.Drawing.Size(50, 31)
        Me.BtnGroupDLeftArrow.TabIndex = 29
        Me.BtnGroupDLeftArrow.Text = "<<"
        Me.BtnGroupDLeftArrow.UseVisualStyleBackColor = True
        '
        'BtnGroupPrioritizeUp
        '
        Me.BtnGroupPrioritizeUp.ForeColor = System.Drawing.Color.Black
        Me.BtnGroupPrioritizeUp.Image = CType(resources.GetObject("BtnGroupPrioritizeUp.Image"), System.Drawing.Image)
        Me.BtnGroupPrioritizeUp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnGroupPrioritizeUp.Location = New System.Drawing.Point(375, 108)
        Me.BtnGroupPrioritizeUp.Name = "BtnGroupPrioritizeUp"
        Me.BtnGroupPrioritizeUp.Size = New System.Drawing.Size(30, 46)
        Me.BtnGroupPrioritizeUp.TabIndex = 31
        Me.BtnGroupPrioritizeUp.UseVisualStyleBackColor = True
        '
        'BtnGroupPrioritizeDown
        '
        Me.BtnGroupPrioritizeDown.Image = CType(resources.GetObject("BtnGroupPrioritizeDown.Image"), System.Drawing.Image)
        Me.BtnGroupPrioritizeDown.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnGroupPrioritizeDown.Location = New System.Drawing.Point(375, 154)
        Me.BtnGroupPrioritizeDown.Name = "BtnGroupPrioritizeDown"
        Me.BtnGroupPrioritizeDown.Size = New System.Drawing.Size(30, 46)
        Me.BtnGroupPrioritizeDown.TabIndex = 32
        Me.BtnGroupPrioritizeDown.UseVisualStyleBackColor = True
        '
        'lstGrpAvlFlds
        '
        Me.lstGrpAvlFlds.FormattingEnabled = True
        Me.lstGrpAvlFlds.Location = New System.Drawing.Point(8, 58)
        Me.lstGrpAvlFlds.Name = "lstGrpAvlFlds"
        Me.lstGrpAvlFlds.Size = New System.Drawing.Size(150, 212)
        Me.lstGrpAvlFlds.TabIndex = 33
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.FormattingEnabled = True
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(219, 58)
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(150, 212)
        Me.lstGrpSelFlds.TabIndex = 34
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(36, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 13)
        Me.Label2.TabIndex = 35
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(246, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 36
        '
        'FrmDuplicatesInSameRow
        '
        Me.AcceptButton = Me.buttonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.buttonCancel
        Me.ClientSize = New System.Drawing.Size(450, 376)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmDuplicatesInSameRow"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Duplicates in Same Row"
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TabCtrlDataIdentifyDuplicates.ResumeLayout(False)
        Me.FindDuplicateValues.ResumeLayout(False)
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Group.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtCondition As System.Windows.Forms.TextBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Chk_LstSelFldSelAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Lst_SelInputFld As System.Windows.Forms.CheckedListBox
    Friend WithEvents ConditionRange As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxRangeDummy As System.Windows.Forms.GroupBox
    Friend WithEvents txtTo As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents OptRange As System.Windows.Forms.RadioButton
    Friend WithEvents OptAll As System.Windows.Forms.RadioButton
    Friend WithEvents GrpBoxConditionDummy As System.Windows.Forms.GroupBox
    Friend WithEvents lblEnterQuery As System.Windows.Forms.Label
    Friend WithEvents CmdFX As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents TabCtrlDataIdentifyDuplicates As System.Windows.Forms.CustomTabControl
    Friend WithEvents FindDuplicateValues As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents cboFieldToDetect As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblFieldtoDetect As System.Windows.Forms.Label
    Friend WithEvents Group As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxGroupOn As System.Windows.Forms.GroupBox
    Friend WithEvents BtnGroupSRightArrow As System.Windows.Forms.Button
    Friend WithEvents BtnGroupDRightArrow As System.Windows.Forms.Button
    Friend WithEvents BtnGroupSLeftArrow As System.Windows.Forms.Button
    Friend WithEvents BtnGroupDLeftArrow As System.Windows.Forms.Button
    Friend WithEvents BtnGroupPrioritizeUp As System.Windows.Forms.Button
    Friend WithEvents BtnGroupPrioritizeDown As System.Windows.Forms.Button
    Friend WithEvents lstGrpAvlFlds As System.Windows.Forms.ListBox
    Friend WithEvents lstGrpSelFlds As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents RadioSummary As System.Windows.Forms.RadioButton
    Friend WithEvents RadioDetails As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_ResultOption As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExcelSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ResultForm As System.Windows.Forms.RadioButton
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
