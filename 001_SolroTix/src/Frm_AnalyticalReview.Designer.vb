<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_AnalyticalReview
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_AnalyticalReview))
        Me.tab_AnaliticalReview = New System.Windows.Forms.TableLayoutPanel
        Me.Tab_BottomRow = New System.Windows.Forms.TableLayoutPanel
        Me.Btn_QuickTip = New System.Windows.Forms.Button
        Me.btn_Ok = New System.Windows.Forms.Button
        Me.btn_Cancel = New System.Windows.Forms.Button
        Me.Btn_Help = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl
        Me.Input = New System.Windows.Forms.TabPage
        Me.Cbo_SparkLineFld = New System.Windows.Forms.ComboBox
        Me.Chk_Sparklines = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmb_ComparitiveValues = New System.Windows.Forms.ComboBox
        Me.lb_ComparitiveValues = New System.Windows.Forms.Label
        Me.lb_LatestValues = New System.Windows.Forms.Label
        Me.cmb_LatestValues = New System.Windows.Forms.ComboBox
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Rb_NoDifference = New System.Windows.Forms.RadioButton
        Me.Rb_Difference = New System.Windows.Forms.RadioButton
        Me.Rb_Both = New System.Windows.Forms.RadioButton
        Me.SelectField = New System.Windows.Forms.TabPage
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox
        Me.ConditionRange = New System.Windows.Forms.TabPage
        Me.GrpBoxAnalysisClassifyConditionRngedummy = New System.Windows.Forms.GroupBox
        Me.GrpBoxRangeDummy = New System.Windows.Forms.GroupBox
        Me.txtTo = New System.Windows.Forms.NumericUpDown
        Me.txtFrom = New System.Windows.Forms.NumericUpDown
        Me.lblTo = New System.Windows.Forms.Label
        Me.lblFrom = New System.Windows.Forms.Label
        Me.OptRange = New System.Windows.Forms.RadioButton
        Me.OptAll = New System.Windows.Forms.RadioButton
        Me.GrpBoxConditionDummy = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblEnterQuery = New System.Windows.Forms.Label
        Me.txtCondition = New System.Windows.Forms.TextBox
        Me.CmdFX = New System.Windows.Forms.Button
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.tab_AnaliticalReview.SuspendLayout()
        Me.Tab_BottomRow.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.Grp_ResultOption.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SelectField.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxAnalysisClassifyConditionRngedummy.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        Me.SuspendLayout()
        '
        'tab_AnaliticalReview
        '
        Me.tab_AnaliticalReview.ColumnCount = 1
        Me.tab_AnaliticalReview.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tab_AnaliticalReview.Controls.Add(Me.Tab_BottomRow, 0, 1)
        Me.tab_AnaliticalReview.Controls.Add(Me.TabControl1, 0, 0)
        Me.tab_AnaliticalReview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tab_AnaliticalReview.Location = New System.Drawing.Point(0, 0)
        Me.tab_AnaliticalReview.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tab_AnaliticalReview.Name = "tab_AnaliticalReview"
        Me.tab_AnaliticalReview.RowCount = 2
        Me.tab_AnaliticalReview.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 86.82171!))
        Me.tab_AnaliticalReview.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.tab_AnaliticalReview.Size = New System.Drawing.Size(658, 597)
        Me.tab_AnaliticalReview.TabIndex = 1
        '
        'Tab_BottomRow
        '
        Me.Tab_BottomRow.ColumnCount = 4
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 134.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 134.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.Tab_BottomRow.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Ok, 2, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Cancel, 3, 0)
        Me.Tab_BottomRow.Controls.Add(Me.Btn_Help, 0, 0)
        Me.Tab_BottomRow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_BottomRow.Location = New System.Drawing.Point(4, 527)
        Me.Tab_BottomRow.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Tab_BottomRow.Name = "Tab_BottomRow"
        Me.Tab_BottomRow.RowCount = 1
        Me.Tab_BottomRow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_BottomRow.Size = New System.Drawing.Size(650, 65)
        Me.Tab_BottomRow.TabIndex = 5
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(138, 5)
        Me.Btn_QuickTip.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(112, 55)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'btn_Ok
        '
        Me.btn_Ok.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Ok.Location = New System.Drawing.Point(390, 5)
        Me.btn_Ok.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btn_Ok.Name = "btn_Ok"
        Me.btn_Ok.Size = New System.Drawing.Size(126, 55)
        Me.btn_Ok.TabIndex = 2
        Me.btn_Ok.Text = "OK"
        Me.btn_Ok.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Cancel.Location = New System.Drawing.Point(524, 5)
        Me.btn_Cancel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(122, 55)
        Me.btn_Cancel.TabIndex = 3
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Help.Location = New System.Drawing.Point(4, 5)
        Me.Btn_Help.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(126, 55)
        Me.Btn_Help.TabIndex = 4
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Input)
        Me.TabControl1.Controls.Add(Me.SelectField)
        Me.TabControl1.Controls.Add(Me.ConditionRange)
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
        Me.TabControl1.Location = New System.Drawing.Point(4, 5)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(650, 512)
        Me.TabControl1.TabIndex = 5
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlClassifyInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.Cbo_SparkLineFld)
        Me.Input.Controls.Add(Me.Chk_Sparklines)
        Me.Input.Controls.Add(Me.Label5)
        Me.Input.Controls.Add(Me.Label4)
        Me.Input.Controls.Add(Me.Label1)
        Me.Input.Controls.Add(Me.cmb_ComparitiveValues)
        Me.Input.Controls.Add(Me.lb_ComparitiveValues)
        Me.Input.Controls.Add(Me.lb_LatestValues)
        Me.Input.Controls.Add(Me.cmb_LatestValues)
        Me.Input.Controls.Add(Me.Grp_ResultOption)
        Me.Input.Controls.Add(Me.GroupBox1)
        Me.Input.Location = New System.Drawing.Point(4, 34)
        Me.Input.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Input.Size = New System.Drawing.Size(642, 474)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'Cbo_SparkLineFld
        '
        Me.Cbo_SparkLineFld.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Cbo_SparkLineFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SparkLineFld.FormattingEnabled = True
        Me.Cbo_SparkLineFld.Location = New System.Drawing.Point(181, 379)
        Me.Cbo_SparkLineFld.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Cbo_SparkLineFld.Name = "Cbo_SparkLineFld"
        Me.Cbo_SparkLineFld.Size = New System.Drawing.Size(350, 28)
        Me.Cbo_SparkLineFld.TabIndex = 55
        Me.Cbo_SparkLineFld.Visible = False
        '
        'Chk_Sparklines
        '
        Me.Chk_Sparklines.AutoSize = True
        Me.Chk_Sparklines.Location = New System.Drawing.Point(58, 381)
        Me.Chk_Sparklines.Name = "Chk_Sparklines"
        Me.Chk_Sparklines.Size = New System.Drawing.Size(101, 24)
        Me.Chk_Sparklines.TabIndex = 54
        Me.Chk_Sparklines.Text = "Sparkline"
        Me.Chk_Sparklines.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(44, 160)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 20)
        Me.Label5.TabIndex = 53
        Me.Label5.Text = "STEP 3:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(44, 86)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 20)
        Me.Label4.TabIndex = 52
        Me.Label4.Text = "STEP 2:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(44, 18)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 20)
        Me.Label1.TabIndex = 51
        Me.Label1.Text = "STEP 1:"
        '
        'cmb_ComparitiveValues
        '
        Me.cmb_ComparitiveValues.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmb_ComparitiveValues.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ComparitiveValues.FormattingEnabled = True
        Me.cmb_ComparitiveValues.Location = New System.Drawing.Point(284, 115)
        Me.cmb_ComparitiveValues.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cmb_ComparitiveValues.Name = "cmb_ComparitiveValues"
        Me.cmb_ComparitiveValues.Size = New System.Drawing.Size(319, 28)
        Me.cmb_ComparitiveValues.TabIndex = 3
        '
        'lb_ComparitiveValues
        '
        Me.lb_ComparitiveValues.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lb_ComparitiveValues.AutoSize = True
        Me.lb_ComparitiveValues.Location = New System.Drawing.Point(44, 115)
        Me.lb_ComparitiveValues.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lb_ComparitiveValues.Name = "lb_ComparitiveValues"
        Me.lb_ComparitiveValues.Size = New System.Drawing.Size(204, 20)
        Me.lb_ComparitiveValues.TabIndex = 1
        Me.lb_ComparitiveValues.Text = "Comparitive values column :"
        '
        'lb_LatestValues
        '
        Me.lb_LatestValues.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lb_LatestValues.AutoSize = True
        Me.lb_LatestValues.Location = New System.Drawing.Point(44, 48)
        Me.lb_LatestValues.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lb_LatestValues.Name = "lb_LatestValues"
        Me.lb_LatestValues.Size = New System.Drawing.Size(166, 20)
        Me.lb_LatestValues.TabIndex = 0
        Me.lb_LatestValues.Text = "Latest values column :"
        '
        'cmb_LatestValues
        '
        Me.cmb_LatestValues.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmb_LatestValues.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_LatestValues.FormattingEnabled = True
        Me.cmb_LatestValues.Location = New System.Drawing.Point(284, 48)
        Me.cmb_LatestValues.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cmb_LatestValues.Name = "cmb_LatestValues"
        Me.cmb_LatestValues.Size = New System.Drawing.Size(319, 28)
        Me.cmb_LatestValues.TabIndex = 2
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        Me.Grp_ResultOption.Location = New System.Drawing.Point(10, 416)
        Me.Grp_ResultOption.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Grp_ResultOption.Size = New System.Drawing.Size(616, 48)
        Me.Grp_ResultOption.TabIndex = 50
        Me.Grp_ResultOption.TabStop = False
        '
        'Rb_ExcelSheet
        '
        Me.Rb_ExcelSheet.AutoSize = True
        Me.Rb_ExcelSheet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExcelSheet.Location = New System.Drawing.Point(256, 14)
        Me.Rb_ExcelSheet.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Rb_ExcelSheet.Name = "Rb_ExcelSheet"
        Me.Rb_ExcelSheet.Size = New System.Drawing.Size(119, 24)
        Me.Rb_ExcelSheet.TabIndex = 1
        Me.Rb_ExcelSheet.Text = "Excel Sheet"
        Me.Rb_ExcelSheet.UseVisualStyleBackColor = True
        '
        'Rb_ResultForm
        '
        Me.Rb_ResultForm.AutoSize = True
        Me.Rb_ResultForm.Checked = True
        Me.Rb_ResultForm.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ResultForm.Location = New System.Drawing.Point(82, 14)
        Me.Rb_ResultForm.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.Size = New System.Drawing.Size(121, 24)
        Me.Rb_ResultForm.TabIndex = 0
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.Text = "Result Form"
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rb_NoDifference)
        Me.GroupBox1.Controls.Add(Me.Rb_Difference)
        Me.GroupBox1.Controls.Add(Me.Rb_Both)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 189)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Size = New System.Drawing.Size(616, 177)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Display Options :"
        '
        'Rb_NoDifference
        '
        Me.Rb_NoDifference.AutoSize = True
        Me.Rb_NoDifference.Location = New System.Drawing.Point(48, 126)
        Me.Rb_NoDifference.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Rb_NoDifference.Name = "Rb_NoDifference"
        Me.Rb_NoDifference.Size = New System.Drawing.Size(268, 24)
        Me.Rb_NoDifference.TabIndex = 2
        Me.Rb_NoDifference.Text = "Show records with no differences"
        Me.Rb_NoDifference.UseVisualStyleBackColor = True
        '
        'Rb_Difference
        '
        Me.Rb_Difference.AutoSize = True
        Me.Rb_Difference.Location = New System.Drawing.Point(48, 86)
        Me.Rb_Difference.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Rb_Difference.Name = "Rb_Difference"
        Me.Rb_Difference.Size = New System.Drawing.Size(246, 24)
        Me.Rb_Difference.TabIndex = 1
        Me.Rb_Difference.Text = "Show records with differences"
        Me.Rb_Difference.UseVisualStyleBackColor = True
        '
        'Rb_Both
        '
        Me.Rb_Both.AutoSize = True
        Me.Rb_Both.Checked = True
        Me.Rb_Both.Location = New System.Drawing.Point(48, 45)
        Me.Rb_Both.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Rb_Both.Name = "Rb_Both"
        Me.Rb_Both.Size = New System.Drawing.Size(150, 24)
        Me.Rb_Both.TabIndex = 0
        Me.Rb_Both.TabStop = True
        Me.Rb_Both.Text = "Show all records"
        Me.Rb_Both.UseVisualStyleBackColor = True
        '
        'SelectField
        '
        Me.SelectField.BackColor = System.Drawing.SystemColors.Control
        Me.SelectField.Controls.Add(Me.Chk_LstSelFldSelAll)
        Me.SelectField.Controls.Add(Me.Label2)
        Me.SelectField.Controls.Add(Me.Lst_SelInputFld)
        Me.SelectField.Location = New System.Drawing.Point(4, 34)
        Me.SelectField.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.SelectField.Name = "SelectField"
        Me.SelectField.Size = New System.Drawing.Size(642, 474)
        Me.SelectField.TabIndex = 3
        Me.SelectField.Text = "Select Fields"
        '
        'Chk_LstSelFldSelAll
        '
        Me.Chk_LstSelFldSelAll.AutoSize = True
        Me.Chk_LstSelFldSelAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Chk_LstSelFldSelAll.Location = New System.Drawing.Point(39, 405)
        Me.Chk_LstSelFldSelAll.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
        Me.Chk_LstSelFldSelAll.Size = New System.Drawing.Size(101, 24)
        Me.Chk_LstSelFldSelAll.TabIndex = 41
        Me.Chk_LstSelFldSelAll.Text = "Select &All"
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(34, 35)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(122, 20)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Selected Fields:"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(39, 74)
        Me.Lst_SelInputFld.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(510, 298)
        Me.Lst_SelInputFld.TabIndex = 39
        '
        'ConditionRange
        '
        Me.ConditionRange.AccessibleName = "tabCtrlClassifyConditionRange"
        Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
        Me.ConditionRange.Controls.Add(Me.GrpBoxAnalysisClassifyConditionRngedummy)
        Me.ConditionRange.Location = New System.Drawing.Point(4, 34)
        Me.ConditionRange.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ConditionRange.Name = "ConditionRange"
        Me.ConditionRange.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ConditionRange.Size = New System.Drawing.Size(642, 474)
        Me.ConditionRange.TabIndex = 1
        Me.ConditionRange.Text = "Condition"
        '
        'GrpBoxAnalysisClassifyConditionRngedummy
        '
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Controls.Add(Me.GrpBoxRangeDummy)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Controls.Add(Me.GrpBoxConditionDummy)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Location = New System.Drawing.Point(16, 9)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Name = "GrpBoxAnalysisClassifyConditionRngedummy"
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.Size = New System.Drawing.Size(608, 448)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.TabIndex = 0
        Me.GrpBoxAnalysisClassifyConditionRngedummy.TabStop = False
        '
        'GrpBoxRangeDummy
        '
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptRange)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptAll)
        Me.GrpBoxRangeDummy.Location = New System.Drawing.Point(22, 212)
        Me.GrpBoxRangeDummy.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GrpBoxRangeDummy.Name = "GrpBoxRangeDummy"
        Me.GrpBoxRangeDummy.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GrpBoxRangeDummy.Size = New System.Drawing.Size(483, 200)
        Me.GrpBoxRangeDummy.TabIndex = 9
        Me.GrpBoxRangeDummy.TabStop = False
        Me.GrpBoxRangeDummy.Text = "Range"
        Me.GrpBoxRangeDummy.Visible = False
        '
        'txtTo
        '
        Me.txtTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTo.Location = New System.Drawing.Point(358, 125)
        Me.txtTo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(116, 26)
        Me.txtTo.TabIndex = 5
        '
        'txtFrom
        '
        Me.txtFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFrom.Location = New System.Drawing.Point(207, 125)
        Me.txtFrom.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(99, 26)
        Me.txtFrom.TabIndex = 4
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTo.Location = New System.Drawing.Point(315, 128)
        Me.lblTo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(31, 20)
        Me.lblTo.TabIndex = 3
        Me.lblTo.Text = "&To:"
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFrom.Location = New System.Drawing.Point(148, 128)
        Me.lblFrom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(50, 20)
        Me.lblFrom.TabIndex = 2
        Me.lblFrom.Text = "Fro&m:"
        '
        'OptRange
        '
        Me.OptRange.AutoSize = True
        Me.OptRange.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptRange.Location = New System.Drawing.Point(28, 125)
        Me.OptRange.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.OptRange.Name = "OptRange"
        Me.OptRange.Size = New System.Drawing.Size(82, 24)
        Me.OptRange.TabIndex = 1
        Me.OptRange.Text = "Range"
        Me.OptRange.UseVisualStyleBackColor = True
        '
        'OptAll
        '
        Me.OptAll.AutoSize = True
        Me.OptAll.Checked = True
        Me.OptAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptAll.Location = New System.Drawing.Point(28, 69)
        Me.OptAll.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.OptAll.Name = "OptAll"
        Me.OptAll.Size = New System.Drawing.Size(51, 24)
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
        Me.GrpBoxConditionDummy.Location = New System.Drawing.Point(22, 29)
        Me.GrpBoxConditionDummy.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GrpBoxConditionDummy.Size = New System.Drawing.Size(576, 118)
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
        Me.Label10.Location = New System.Drawing.Point(9, 89)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(187, 20)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "(CLICK THIS BUTTON)"
        '
        'lblEnterQuery
        '
        Me.lblEnterQuery.AutoSize = True
        Me.lblEnterQuery.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEnterQuery.Location = New System.Drawing.Point(441, 77)
        Me.lblEnterQuery.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEnterQuery.Name = "lblEnterQuery"
        Me.lblEnterQuery.Size = New System.Drawing.Size(104, 20)
        Me.lblEnterQuery.TabIndex = 1
        Me.lblEnterQuery.Text = "(Enter Query)"
        '
        'txtCondition
        '
        Me.txtCondition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCondition.Location = New System.Drawing.Point(74, 34)
        Me.txtCondition.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtCondition.Multiline = True
        Me.txtCondition.Name = "txtCondition"
        Me.txtCondition.Size = New System.Drawing.Size(470, 37)
        Me.txtCondition.TabIndex = 1
        '
        'CmdFX
        '
        Me.CmdFX.Image = CType(resources.GetObject("CmdFX.Image"), System.Drawing.Image)
        Me.CmdFX.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CmdFX.Location = New System.Drawing.Point(14, 29)
        Me.CmdFX.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CmdFX.Name = "CmdFX"
        Me.CmdFX.Size = New System.Drawing.Size(52, 46)
        Me.CmdFX.TabIndex = 0
        Me.CmdFX.UseVisualStyleBackColor = True
        '
        'Frm_AnalyticalReview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(658, 597)
        Me.Controls.Add(Me.tab_AnaliticalReview)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_AnalyticalReview"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Analytical Review"
        Me.tab_AnaliticalReview.ResumeLayout(False)
        Me.Tab_BottomRow.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.Input.PerformLayout()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.SelectField.ResumeLayout(False)
        Me.SelectField.PerformLayout()
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxAnalysisClassifyConditionRngedummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tab_AnaliticalReview As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lb_LatestValues As System.Windows.Forms.Label
    Friend WithEvents lb_ComparitiveValues As System.Windows.Forms.Label
    Friend WithEvents cmb_LatestValues As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_ComparitiveValues As System.Windows.Forms.ComboBox
    Friend WithEvents Tab_BottomRow As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btn_Ok As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.CustomTabControl
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents SelectField As System.Windows.Forms.TabPage
    Friend WithEvents Chk_LstSelFldSelAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Lst_SelInputFld As System.Windows.Forms.CheckedListBox
    Friend WithEvents ConditionRange As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxAnalysisClassifyConditionRngedummy As System.Windows.Forms.GroupBox
    Friend WithEvents GrpBoxRangeDummy As System.Windows.Forms.GroupBox
    Friend WithEvents txtTo As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents OptRange As System.Windows.Forms.RadioButton
    Friend WithEvents OptAll As System.Windows.Forms.RadioButton
    Friend WithEvents GrpBoxConditionDummy As System.Windows.Forms.GroupBox
    Friend WithEvents lblEnterQuery As System.Windows.Forms.Label
    Friend WithEvents txtCondition As System.Windows.Forms.TextBox
    Friend WithEvents CmdFX As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Difference As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Both As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_NoDifference As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_ResultOption As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExcelSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ResultForm As System.Windows.Forms.RadioButton
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Chk_Sparklines As System.Windows.Forms.CheckBox
    Friend WithEvents Cbo_SparkLineFld As System.Windows.Forms.ComboBox
End Class
