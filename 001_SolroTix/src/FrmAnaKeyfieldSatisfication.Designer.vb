<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAnaKeyfieldSatisfication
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAnaKeyfieldSatisfication))
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.GrpBoxAnalysisStratKeyFieldDummy = New System.Windows.Forms.GroupBox()
        Me.Grp_SumOfTwoFlds = New System.Windows.Forms.GroupBox()
        Me.Rb_StratifySumOfTwoFlds = New System.Windows.Forms.RadioButton()
        Me.Rb_Sum2Flds = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Rb_SingleFld = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GrpboxAnalysisStratsKeyFieldDummy = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dgIntervals = New System.Windows.Forms.DataGridView()
        Me.LowerLimit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UpperLimit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.buttonClear = New System.Windows.Forms.Button()
        Me.buttonFill = New System.Windows.Forms.Button()
        Me.radioFreeInterval = New System.Windows.Forms.RadioButton()
        Me.radioAutoFill = New System.Windows.Forms.RadioButton()
        Me.GrpBoxAnalysisStratiKeeyFieldDummy = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboAnalysisStratKeyFieldAvailIndex = New System.Windows.Forms.ComboBox()
        Me.lblAvailableIndex = New System.Windows.Forms.Label()
        Me.GrpBoxAnalysisStratKeyFieldDummmy = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtResultIncrementValue = New System.Windows.Forms.TextBox()
        Me.txtResultMinValue = New System.Windows.Forms.TextBox()
        Me.txtResultMaxValue = New System.Windows.Forms.TextBox()
        Me.cboAnalysisStratKeyFieldPeriodType = New System.Windows.Forms.ComboBox()
        Me.cboFieldToStratify = New System.Windows.Forms.ComboBox()
        Me.cboFieldToTotal = New System.Windows.Forms.ComboBox()
        Me.lblIncrementValue = New System.Windows.Forms.Label()
        Me.lblFieldToStratify = New System.Windows.Forms.Label()
        Me.lblMaxValue = New System.Windows.Forms.Label()
        Me.lblFieldtoTotal = New System.Windows.Forms.Label()
        Me.lblMinValue = New System.Windows.Forms.Label()
        Me.lblPeriodType = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GrpBoxGroupOn = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.ConditionRange = New System.Windows.Forms.TabPage()
        Me.GrpBoxAnalysisKeyFieldConditionDummy = New System.Windows.Forms.GroupBox()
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
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.buttonOk = New System.Windows.Forms.Button()
        Me.txtToRange = New System.Windows.Forms.TextBox()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Chk_PercentageSelection = New System.Windows.Forms.CheckBox()
        Me.Chk_CountSelection = New System.Windows.Forms.CheckBox()
        Me.TabControl1.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GrpBoxAnalysisStratKeyFieldDummy.SuspendLayout()
        Me.Grp_SumOfTwoFlds.SuspendLayout()
        Me.GrpboxAnalysisStratsKeyFieldDummy.SuspendLayout()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxAnalysisStratiKeeyFieldDummy.SuspendLayout()
        Me.GrpBoxAnalysisStratKeyFieldDummmy.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GrpBoxGroupOn.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxAnalysisKeyFieldConditionDummy.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Input)
        Me.TabControl1.Controls.Add(Me.TabPage1)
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
        Me.TabControl1.DisplayStyleProvider.Opacity = 1!
        Me.TabControl1.DisplayStyleProvider.Overlap = 16
        Me.TabControl1.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.TabControl1.DisplayStyleProvider.Radius = 16
        Me.TabControl1.DisplayStyleProvider.ShowTabCloser = False
        Me.TabControl1.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.TabControl1.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.TabControl1.HotTrack = True
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'Input
        '
        resources.ApplyResources(Me.Input, "Input")
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.Chk_PercentageSelection)
        Me.Input.Controls.Add(Me.Chk_CountSelection)
        Me.Input.Controls.Add(Me.GrpBoxAnalysisStratKeyFieldDummy)
        Me.Input.Name = "Input"
        '
        'GrpBoxAnalysisStratKeyFieldDummy
        '
        Me.GrpBoxAnalysisStratKeyFieldDummy.Controls.Add(Me.Grp_SumOfTwoFlds)
        Me.GrpBoxAnalysisStratKeyFieldDummy.Controls.Add(Me.Label1)
        Me.GrpBoxAnalysisStratKeyFieldDummy.Controls.Add(Me.Label5)
        Me.GrpBoxAnalysisStratKeyFieldDummy.Controls.Add(Me.Rb_SingleFld)
        Me.GrpBoxAnalysisStratKeyFieldDummy.Controls.Add(Me.Label6)
        Me.GrpBoxAnalysisStratKeyFieldDummy.Controls.Add(Me.GrpboxAnalysisStratsKeyFieldDummy)
        Me.GrpBoxAnalysisStratKeyFieldDummy.Controls.Add(Me.GrpBoxAnalysisStratiKeeyFieldDummy)
        Me.GrpBoxAnalysisStratKeyFieldDummy.Controls.Add(Me.GrpBoxAnalysisStratKeyFieldDummmy)
        resources.ApplyResources(Me.GrpBoxAnalysisStratKeyFieldDummy, "GrpBoxAnalysisStratKeyFieldDummy")
        Me.GrpBoxAnalysisStratKeyFieldDummy.Name = "GrpBoxAnalysisStratKeyFieldDummy"
        Me.GrpBoxAnalysisStratKeyFieldDummy.TabStop = False
        '
        'Grp_SumOfTwoFlds
        '
        Me.Grp_SumOfTwoFlds.Controls.Add(Me.Rb_StratifySumOfTwoFlds)
        Me.Grp_SumOfTwoFlds.Controls.Add(Me.Rb_Sum2Flds)
        resources.ApplyResources(Me.Grp_SumOfTwoFlds, "Grp_SumOfTwoFlds")
        Me.Grp_SumOfTwoFlds.Name = "Grp_SumOfTwoFlds"
        Me.Grp_SumOfTwoFlds.TabStop = False
        '
        'Rb_StratifySumOfTwoFlds
        '
        resources.ApplyResources(Me.Rb_StratifySumOfTwoFlds, "Rb_StratifySumOfTwoFlds")
        Me.Rb_StratifySumOfTwoFlds.Name = "Rb_StratifySumOfTwoFlds"
        Me.Rb_StratifySumOfTwoFlds.TabStop = True
        Me.Rb_StratifySumOfTwoFlds.UseVisualStyleBackColor = True
        '
        'Rb_Sum2Flds
        '
        resources.ApplyResources(Me.Rb_Sum2Flds, "Rb_Sum2Flds")
        Me.Rb_Sum2Flds.Name = "Rb_Sum2Flds"
        Me.Rb_Sum2Flds.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Name = "Label5"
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
        'GrpboxAnalysisStratsKeyFieldDummy
        '
        Me.GrpboxAnalysisStratsKeyFieldDummy.Controls.Add(Me.Label4)
        Me.GrpboxAnalysisStratsKeyFieldDummy.Controls.Add(Me.Label2)
        Me.GrpboxAnalysisStratsKeyFieldDummy.Controls.Add(Me.dgIntervals)
        Me.GrpboxAnalysisStratsKeyFieldDummy.Controls.Add(Me.buttonClear)
        Me.GrpboxAnalysisStratsKeyFieldDummy.Controls.Add(Me.buttonFill)
        Me.GrpboxAnalysisStratsKeyFieldDummy.Controls.Add(Me.radioFreeInterval)
        Me.GrpboxAnalysisStratsKeyFieldDummy.Controls.Add(Me.radioAutoFill)
        resources.ApplyResources(Me.GrpboxAnalysisStratsKeyFieldDummy, "GrpboxAnalysisStratsKeyFieldDummy")
        Me.GrpboxAnalysisStratsKeyFieldDummy.Name = "GrpboxAnalysisStratsKeyFieldDummy"
        Me.GrpboxAnalysisStratsKeyFieldDummy.TabStop = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Name = "Label4"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Name = "Label2"
        '
        'dgIntervals
        '
        Me.dgIntervals.AllowUserToDeleteRows = False
        Me.dgIntervals.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.dgIntervals.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgIntervals.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LowerLimit, Me.UpperLimit})
        Me.dgIntervals.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        resources.ApplyResources(Me.dgIntervals, "dgIntervals")
        Me.dgIntervals.Name = "dgIntervals"
        '
        'LowerLimit
        '
        resources.ApplyResources(Me.LowerLimit, "LowerLimit")
        Me.LowerLimit.Name = "LowerLimit"
        '
        'UpperLimit
        '
        resources.ApplyResources(Me.UpperLimit, "UpperLimit")
        Me.UpperLimit.Name = "UpperLimit"
        '
        'buttonClear
        '
        resources.ApplyResources(Me.buttonClear, "buttonClear")
        Me.buttonClear.Name = "buttonClear"
        Me.buttonClear.UseVisualStyleBackColor = True
        '
        'buttonFill
        '
        resources.ApplyResources(Me.buttonFill, "buttonFill")
        Me.buttonFill.Name = "buttonFill"
        Me.buttonFill.UseVisualStyleBackColor = True
        '
        'radioFreeInterval
        '
        resources.ApplyResources(Me.radioFreeInterval, "radioFreeInterval")
        Me.radioFreeInterval.Name = "radioFreeInterval"
        Me.radioFreeInterval.TabStop = True
        Me.radioFreeInterval.UseVisualStyleBackColor = True
        '
        'radioAutoFill
        '
        resources.ApplyResources(Me.radioAutoFill, "radioAutoFill")
        Me.radioAutoFill.Name = "radioAutoFill"
        Me.radioAutoFill.TabStop = True
        Me.radioAutoFill.UseVisualStyleBackColor = True
        '
        'GrpBoxAnalysisStratiKeeyFieldDummy
        '
        Me.GrpBoxAnalysisStratiKeeyFieldDummy.Controls.Add(Me.Label8)
        Me.GrpBoxAnalysisStratiKeeyFieldDummy.Controls.Add(Me.cboAnalysisStratKeyFieldAvailIndex)
        Me.GrpBoxAnalysisStratiKeeyFieldDummy.Controls.Add(Me.lblAvailableIndex)
        resources.ApplyResources(Me.GrpBoxAnalysisStratiKeeyFieldDummy, "GrpBoxAnalysisStratiKeeyFieldDummy")
        Me.GrpBoxAnalysisStratiKeeyFieldDummy.Name = "GrpBoxAnalysisStratiKeeyFieldDummy"
        Me.GrpBoxAnalysisStratiKeeyFieldDummy.TabStop = False
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Name = "Label8"
        '
        'cboAnalysisStratKeyFieldAvailIndex
        '
        Me.cboAnalysisStratKeyFieldAvailIndex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAnalysisStratKeyFieldAvailIndex.FormattingEnabled = True
        resources.ApplyResources(Me.cboAnalysisStratKeyFieldAvailIndex, "cboAnalysisStratKeyFieldAvailIndex")
        Me.cboAnalysisStratKeyFieldAvailIndex.Name = "cboAnalysisStratKeyFieldAvailIndex"
        '
        'lblAvailableIndex
        '
        resources.ApplyResources(Me.lblAvailableIndex, "lblAvailableIndex")
        Me.lblAvailableIndex.Name = "lblAvailableIndex"
        '
        'GrpBoxAnalysisStratKeyFieldDummmy
        '
        Me.GrpBoxAnalysisStratKeyFieldDummmy.Controls.Add(Me.Label9)
        Me.GrpBoxAnalysisStratKeyFieldDummmy.Controls.Add(Me.txtResultIncrementValue)
        Me.GrpBoxAnalysisStratKeyFieldDummmy.Controls.Add(Me.txtResultMinValue)
        Me.GrpBoxAnalysisStratKeyFieldDummmy.Controls.Add(Me.txtResultMaxValue)
        Me.GrpBoxAnalysisStratKeyFieldDummmy.Controls.Add(Me.cboAnalysisStratKeyFieldPeriodType)
        Me.GrpBoxAnalysisStratKeyFieldDummmy.Controls.Add(Me.cboFieldToStratify)
        Me.GrpBoxAnalysisStratKeyFieldDummmy.Controls.Add(Me.cboFieldToTotal)
        Me.GrpBoxAnalysisStratKeyFieldDummmy.Controls.Add(Me.lblIncrementValue)
        Me.GrpBoxAnalysisStratKeyFieldDummmy.Controls.Add(Me.lblFieldToStratify)
        Me.GrpBoxAnalysisStratKeyFieldDummmy.Controls.Add(Me.lblMaxValue)
        Me.GrpBoxAnalysisStratKeyFieldDummmy.Controls.Add(Me.lblFieldtoTotal)
        Me.GrpBoxAnalysisStratKeyFieldDummmy.Controls.Add(Me.lblMinValue)
        Me.GrpBoxAnalysisStratKeyFieldDummmy.Controls.Add(Me.lblPeriodType)
        resources.ApplyResources(Me.GrpBoxAnalysisStratKeyFieldDummmy, "GrpBoxAnalysisStratKeyFieldDummmy")
        Me.GrpBoxAnalysisStratKeyFieldDummmy.Name = "GrpBoxAnalysisStratKeyFieldDummmy"
        Me.GrpBoxAnalysisStratKeyFieldDummmy.TabStop = False
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Name = "Label9"
        '
        'txtResultIncrementValue
        '
        resources.ApplyResources(Me.txtResultIncrementValue, "txtResultIncrementValue")
        Me.txtResultIncrementValue.Name = "txtResultIncrementValue"
        '
        'txtResultMinValue
        '
        resources.ApplyResources(Me.txtResultMinValue, "txtResultMinValue")
        Me.txtResultMinValue.Name = "txtResultMinValue"
        '
        'txtResultMaxValue
        '
        resources.ApplyResources(Me.txtResultMaxValue, "txtResultMaxValue")
        Me.txtResultMaxValue.Name = "txtResultMaxValue"
        '
        'cboAnalysisStratKeyFieldPeriodType
        '
        Me.cboAnalysisStratKeyFieldPeriodType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAnalysisStratKeyFieldPeriodType.FormattingEnabled = True
        resources.ApplyResources(Me.cboAnalysisStratKeyFieldPeriodType, "cboAnalysisStratKeyFieldPeriodType")
        Me.cboAnalysisStratKeyFieldPeriodType.Name = "cboAnalysisStratKeyFieldPeriodType"
        '
        'cboFieldToStratify
        '
        Me.cboFieldToStratify.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFieldToStratify.FormattingEnabled = True
        resources.ApplyResources(Me.cboFieldToStratify, "cboFieldToStratify")
        Me.cboFieldToStratify.Name = "cboFieldToStratify"
        '
        'cboFieldToTotal
        '
        Me.cboFieldToTotal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFieldToTotal.FormattingEnabled = True
        resources.ApplyResources(Me.cboFieldToTotal, "cboFieldToTotal")
        Me.cboFieldToTotal.Name = "cboFieldToTotal"
        '
        'lblIncrementValue
        '
        resources.ApplyResources(Me.lblIncrementValue, "lblIncrementValue")
        Me.lblIncrementValue.Name = "lblIncrementValue"
        '
        'lblFieldToStratify
        '
        resources.ApplyResources(Me.lblFieldToStratify, "lblFieldToStratify")
        Me.lblFieldToStratify.Name = "lblFieldToStratify"
        '
        'lblMaxValue
        '
        resources.ApplyResources(Me.lblMaxValue, "lblMaxValue")
        Me.lblMaxValue.Name = "lblMaxValue"
        '
        'lblFieldtoTotal
        '
        resources.ApplyResources(Me.lblFieldtoTotal, "lblFieldtoTotal")
        Me.lblFieldtoTotal.Name = "lblFieldtoTotal"
        '
        'lblMinValue
        '
        resources.ApplyResources(Me.lblMinValue, "lblMinValue")
        Me.lblMinValue.Name = "lblMinValue"
        '
        'lblPeriodType
        '
        resources.ApplyResources(Me.lblPeriodType, "lblPeriodType")
        Me.lblPeriodType.Name = "lblPeriodType"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage1.Controls.Add(Me.GrpBoxGroupOn)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        '
        'GrpBoxGroupOn
        '
        Me.GrpBoxGroupOn.Controls.Add(Me.Label3)
        Me.GrpBoxGroupOn.Controls.Add(Me.lstGrpSelFlds)
        resources.ApplyResources(Me.GrpBoxGroupOn, "GrpBoxGroupOn")
        Me.GrpBoxGroupOn.Name = "GrpBoxGroupOn"
        Me.GrpBoxGroupOn.TabStop = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.CheckOnClick = True
        Me.lstGrpSelFlds.FormattingEnabled = True
        resources.ApplyResources(Me.lstGrpSelFlds, "lstGrpSelFlds")
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        '
        'ConditionRange
        '
        resources.ApplyResources(Me.ConditionRange, "ConditionRange")
        Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
        Me.ConditionRange.Controls.Add(Me.GrpBoxAnalysisKeyFieldConditionDummy)
        Me.ConditionRange.Name = "ConditionRange"
        '
        'GrpBoxAnalysisKeyFieldConditionDummy
        '
        Me.GrpBoxAnalysisKeyFieldConditionDummy.Controls.Add(Me.GrpBoxRangeDummy)
        Me.GrpBoxAnalysisKeyFieldConditionDummy.Controls.Add(Me.GrpBoxConditionDummy)
        resources.ApplyResources(Me.GrpBoxAnalysisKeyFieldConditionDummy, "GrpBoxAnalysisKeyFieldConditionDummy")
        Me.GrpBoxAnalysisKeyFieldConditionDummy.Name = "GrpBoxAnalysisKeyFieldConditionDummy"
        Me.GrpBoxAnalysisKeyFieldConditionDummy.TabStop = False
        '
        'GrpBoxRangeDummy
        '
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.txtFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblTo)
        Me.GrpBoxRangeDummy.Controls.Add(Me.lblFrom)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptRange)
        Me.GrpBoxRangeDummy.Controls.Add(Me.OptAll)
        resources.ApplyResources(Me.GrpBoxRangeDummy, "GrpBoxRangeDummy")
        Me.GrpBoxRangeDummy.Name = "GrpBoxRangeDummy"
        Me.GrpBoxRangeDummy.TabStop = False
        '
        'txtTo
        '
        resources.ApplyResources(Me.txtTo, "txtTo")
        Me.txtTo.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.txtTo.Name = "txtTo"
        '
        'txtFrom
        '
        Me.txtFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtFrom, "txtFrom")
        Me.txtFrom.Name = "txtFrom"
        '
        'lblTo
        '
        resources.ApplyResources(Me.lblTo, "lblTo")
        Me.lblTo.Name = "lblTo"
        '
        'lblFrom
        '
        resources.ApplyResources(Me.lblFrom, "lblFrom")
        Me.lblFrom.Name = "lblFrom"
        '
        'OptRange
        '
        resources.ApplyResources(Me.OptRange, "OptRange")
        Me.OptRange.Name = "OptRange"
        Me.OptRange.UseVisualStyleBackColor = True
        '
        'OptAll
        '
        resources.ApplyResources(Me.OptAll, "OptAll")
        Me.OptAll.Checked = True
        Me.OptAll.Name = "OptAll"
        Me.OptAll.TabStop = True
        Me.OptAll.UseVisualStyleBackColor = True
        '
        'GrpBoxConditionDummy
        '
        Me.GrpBoxConditionDummy.Controls.Add(Me.Label10)
        Me.GrpBoxConditionDummy.Controls.Add(Me.lblEnterQuery)
        Me.GrpBoxConditionDummy.Controls.Add(Me.txtCondition)
        Me.GrpBoxConditionDummy.Controls.Add(Me.CmdFX)
        resources.ApplyResources(Me.GrpBoxConditionDummy, "GrpBoxConditionDummy")
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.TabStop = False
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Name = "Label10"
        '
        'lblEnterQuery
        '
        resources.ApplyResources(Me.lblEnterQuery, "lblEnterQuery")
        Me.lblEnterQuery.Name = "lblEnterQuery"
        '
        'txtCondition
        '
        Me.txtCondition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtCondition, "txtCondition")
        Me.txtCondition.Name = "txtCondition"
        '
        'CmdFX
        '
        resources.ApplyResources(Me.CmdFX, "CmdFX")
        Me.CmdFX.Name = "CmdFX"
        Me.CmdFX.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.buttonCancel, "buttonCancel")
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'buttonOk
        '
        resources.ApplyResources(Me.buttonOk, "buttonOk")
        Me.buttonOk.Name = "buttonOk"
        Me.buttonOk.UseVisualStyleBackColor = True
        '
        'txtToRange
        '
        resources.ApplyResources(Me.txtToRange, "txtToRange")
        Me.txtToRange.Name = "txtToRange"
        '
        'buttonHelp
        '
        resources.ApplyResources(Me.buttonHelp, "buttonHelp")
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'Btn_QuickTip
        '
        resources.ApplyResources(Me.Btn_QuickTip, "Btn_QuickTip")
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Chk_PercentageSelection
        '
        resources.ApplyResources(Me.Chk_PercentageSelection, "Chk_PercentageSelection")
        Me.Chk_PercentageSelection.Checked = True
        Me.Chk_PercentageSelection.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_PercentageSelection.Name = "Chk_PercentageSelection"
        Me.Chk_PercentageSelection.UseVisualStyleBackColor = True
        '
        'Chk_CountSelection
        '
        resources.ApplyResources(Me.Chk_CountSelection, "Chk_CountSelection")
        Me.Chk_CountSelection.Checked = True
        Me.Chk_CountSelection.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_CountSelection.Name = "Chk_CountSelection"
        Me.Chk_CountSelection.UseVisualStyleBackColor = True
        '
        'FrmAnaKeyfieldSatisfication
        '
        Me.AcceptButton = Me.buttonOk
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.buttonCancel
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.buttonOk)
        Me.Controls.Add(Me.txtToRange)
        Me.Controls.Add(Me.buttonHelp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAnaKeyfieldSatisfication"
        Me.TabControl1.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.Input.PerformLayout()
        Me.GrpBoxAnalysisStratKeyFieldDummy.ResumeLayout(False)
        Me.GrpBoxAnalysisStratKeyFieldDummy.PerformLayout()
        Me.Grp_SumOfTwoFlds.ResumeLayout(False)
        Me.Grp_SumOfTwoFlds.PerformLayout()
        Me.GrpboxAnalysisStratsKeyFieldDummy.ResumeLayout(False)
        Me.GrpboxAnalysisStratsKeyFieldDummy.PerformLayout()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxAnalysisStratiKeeyFieldDummy.ResumeLayout(False)
        Me.GrpBoxAnalysisStratiKeeyFieldDummy.PerformLayout()
        Me.GrpBoxAnalysisStratKeyFieldDummmy.ResumeLayout(False)
        Me.GrpBoxAnalysisStratKeyFieldDummmy.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.GrpBoxGroupOn.ResumeLayout(False)
        Me.GrpBoxGroupOn.PerformLayout()
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxAnalysisKeyFieldConditionDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.CustomTabControl
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxAnalysisStratKeyFieldDummy As System.Windows.Forms.GroupBox
    Friend WithEvents GrpboxAnalysisStratsKeyFieldDummy As System.Windows.Forms.GroupBox
    Friend WithEvents buttonClear As System.Windows.Forms.Button
    Friend WithEvents buttonFill As System.Windows.Forms.Button
    Friend WithEvents radioFreeInterval As System.Windows.Forms.RadioButton
    Friend WithEvents radioAutoFill As System.Windows.Forms.RadioButton
    Friend WithEvents GrpBoxAnalysisStratiKeeyFieldDummy As System.Windows.Forms.GroupBox
    Friend WithEvents cboAnalysisStratKeyFieldAvailIndex As System.Windows.Forms.ComboBox
    Friend WithEvents lblAvailableIndex As System.Windows.Forms.Label
    Friend WithEvents GrpBoxAnalysisStratKeyFieldDummmy As System.Windows.Forms.GroupBox
    Friend WithEvents txtResultIncrementValue As System.Windows.Forms.TextBox
    Friend WithEvents txtResultMinValue As System.Windows.Forms.TextBox
    Friend WithEvents txtResultMaxValue As System.Windows.Forms.TextBox
    Friend WithEvents cboAnalysisStratKeyFieldPeriodType As System.Windows.Forms.ComboBox
    Friend WithEvents cboFieldToStratify As System.Windows.Forms.ComboBox
    Friend WithEvents cboFieldToTotal As System.Windows.Forms.ComboBox
    Friend WithEvents lblIncrementValue As System.Windows.Forms.Label
    Friend WithEvents lblFieldToStratify As System.Windows.Forms.Label
    Friend WithEvents lblMaxValue As System.Windows.Forms.Label
    Friend WithEvents lblFieldtoTotal As System.Windows.Forms.Label
    Friend WithEvents lblMinValue As System.Windows.Forms.Label
    Friend WithEvents lblPeriodType As System.Windows.Forms.Label
    Friend WithEvents ConditionRange As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxAnalysisKeyFieldConditionDummy As System.Windows.Forms.GroupBox
    Friend WithEvents GrpBoxRangeDummy As System.Windows.Forms.GroupBox
    Friend WithEvents txtTo As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents OptRange As System.Windows.Forms.RadioButton
    Friend WithEvents OptAll As System.Windows.Forms.RadioButton
    Friend WithEvents GrpBoxConditionDummy As System.Windows.Forms.GroupBox
    Friend WithEvents txtCondition As System.Windows.Forms.TextBox
    Friend WithEvents CmdFX As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents buttonOk As System.Windows.Forms.Button
    Friend WithEvents txtToRange As System.Windows.Forms.TextBox
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxGroupOn As System.Windows.Forms.GroupBox
    Friend WithEvents dgIntervals As System.Windows.Forms.DataGridView
    Friend WithEvents LowerLimit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UpperLimit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lstGrpSelFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Rb_Sum2Flds As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SingleFld As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblEnterQuery As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Grp_SumOfTwoFlds As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_StratifySumOfTwoFlds As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_PercentageSelection As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_CountSelection As System.Windows.Forms.CheckBox
End Class
