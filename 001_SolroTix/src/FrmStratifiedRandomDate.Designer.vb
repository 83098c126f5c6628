<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmStratifiedRandomDate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmStratifiedRandomDate))
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.GrpBoxDateStratDummy = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GrpBoxDateStrratDummy = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dgIntervals = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New SolroTix.CalendarColumn()
        Me.Column4 = New SolroTix.CalendarColumn()
        Me.buttonClear = New System.Windows.Forms.Button()
        Me.buttonFill = New System.Windows.Forms.Button()
        Me.radioFreeIntervals = New System.Windows.Forms.RadioButton()
        Me.radioAutoFill = New System.Windows.Forms.RadioButton()
        Me.GrpBoxDummyDateStrat = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtResultIncVal = New System.Windows.Forms.TextBox()
        Me.DateStratMaxVal = New System.Windows.Forms.DateTimePicker()
        Me.DateStratMinVal = New System.Windows.Forms.DateTimePicker()
        Me.cboDateStratPeriodType = New System.Windows.Forms.ComboBox()
        Me.cboDateStratFieldToStrat = New System.Windows.Forms.ComboBox()
        Me.cboDateStratFieldToTotal = New System.Windows.Forms.ComboBox()
        Me.lblIncrementValue = New System.Windows.Forms.Label()
        Me.lblMaxValue = New System.Windows.Forms.Label()
        Me.lblMinValue = New System.Windows.Forms.Label()
        Me.lblPeriodType = New System.Windows.Forms.Label()
        Me.lblFieldtoTotal = New System.Windows.Forms.Label()
        Me.lblFieldtoStratify = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GrpBoxGroupOn = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.ConditionRange = New System.Windows.Forms.TabPage()
        Me.GrpBoxDateStratConditionRange = New System.Windows.Forms.GroupBox()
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
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GrpBoxDateStratDummy.SuspendLayout()
        Me.GrpBoxDateStrratDummy.SuspendLayout()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxDummyDateStrat.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GrpBoxGroupOn.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxDateStratConditionRange.SuspendLayout()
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
        '
        '
        '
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
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'Input
        '
        resources.ApplyResources(Me.Input, "Input")
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GrpBoxDateStratDummy)
        Me.Input.Name = "Input"
        '
        'GrpBoxDateStratDummy
        '
        Me.GrpBoxDateStratDummy.Controls.Add(Me.Label2)
        Me.GrpBoxDateStratDummy.Controls.Add(Me.GrpBoxDateStrratDummy)
        Me.GrpBoxDateStratDummy.Controls.Add(Me.GrpBoxDummyDateStrat)
        resources.ApplyResources(Me.GrpBoxDateStratDummy, "GrpBoxDateStratDummy")
        Me.GrpBoxDateStratDummy.Name = "GrpBoxDateStratDummy"
        Me.GrpBoxDateStratDummy.TabStop = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Name = "Label2"
        '
        'GrpBoxDateStrratDummy
        '
        Me.GrpBoxDateStrratDummy.Controls.Add(Me.Label4)
        Me.GrpBoxDateStrratDummy.Controls.Add(Me.Label5)
        Me.GrpBoxDateStrratDummy.Controls.Add(Me.dgIntervals)
        Me.GrpBoxDateStrratDummy.Controls.Add(Me.buttonClear)
        Me.GrpBoxDateStrratDummy.Controls.Add(Me.buttonFill)
        Me.GrpBoxDateStrratDummy.Controls.Add(Me.radioFreeIntervals)
        Me.GrpBoxDateStrratDummy.Controls.Add(Me.radioAutoFill)
        resources.ApplyResources(Me.GrpBoxDateStrratDummy, "GrpBoxDateStrratDummy")
        Me.GrpBoxDateStrratDummy.Name = "GrpBoxDateStrratDummy"
        Me.GrpBoxDateStrratDummy.TabStop = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Name = "Label5"
        '
        'dgIntervals
        '
        Me.dgIntervals.AllowUserToAddRows = False
        Me.dgIntervals.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgIntervals.BackgroundColor = System.Drawing.Color.White
        Me.dgIntervals.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgIntervals.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4})
        Me.dgIntervals.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgIntervals.GridColor = System.Drawing.SystemColors.ActiveCaption
        resources.ApplyResources(Me.dgIntervals, "dgIntervals")
        Me.dgIntervals.Name = "dgIntervals"
        Me.dgIntervals.RowHeadersVisible = False
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column1.FillWeight = 129.9492!
        Me.Column1.Frozen = True
        resources.ApplyResources(Me.Column1, "Column1")
        Me.Column1.Name = "Column1"
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column2
        '
        Me.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column2.FillWeight = 129.9492!
        Me.Column2.Frozen = True
        resources.ApplyResources(Me.Column2, "Column2")
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column3
        '
        resources.ApplyResources(Me.Column3, "Column3")
        Me.Column3.Name = "Column3"
        '
        'Column4
        '
        resources.ApplyResources(Me.Column4, "Column4")
        Me.Column4.Name = "Column4"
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
        'radioFreeIntervals
        '
        resources.ApplyResources(Me.radioFreeIntervals, "radioFreeIntervals")
        Me.radioFreeIntervals.Name = "radioFreeIntervals"
        Me.radioFreeIntervals.UseVisualStyleBackColor = True
        '
        'radioAutoFill
        '
        resources.ApplyResources(Me.radioAutoFill, "radioAutoFill")
        Me.radioAutoFill.Checked = True
        Me.radioAutoFill.Name = "radioAutoFill"
        Me.radioAutoFill.TabStop = True
        Me.radioAutoFill.UseVisualStyleBackColor = True
        '
        'GrpBoxDummyDateStrat
        '
        Me.GrpBoxDummyDateStrat.Controls.Add(Me.Label3)
        Me.GrpBoxDummyDateStrat.Controls.Add(Me.txtResultIncVal)
        Me.GrpBoxDummyDateStrat.Controls.Add(Me.DateStratMaxVal)
        Me.GrpBoxDummyDateStrat.Controls.Add(Me.DateStratMinVal)
        Me.GrpBoxDummyDateStrat.Controls.Add(Me.cboDateStratPeriodType)
        Me.GrpBoxDummyDateStrat.Controls.Add(Me.cboDateStratFieldToStrat)
        Me.GrpBoxDummyDateStrat.Controls.Add(Me.cboDateStratFieldToTotal)
        Me.GrpBoxDummyDateStrat.Controls.Add(Me.lblIncrementValue)
        Me.GrpBoxDummyDateStrat.Controls.Add(Me.lblMaxValue)
        Me.GrpBoxDummyDateStrat.Controls.Add(Me.lblMinValue)
        Me.GrpBoxDummyDateStrat.Controls.Add(Me.lblPeriodType)
        Me.GrpBoxDummyDateStrat.Controls.Add(Me.lblFieldtoTotal)
        Me.GrpBoxDummyDateStrat.Controls.Add(Me.lblFieldtoStratify)
        resources.ApplyResources(Me.GrpBoxDummyDateStrat, "GrpBoxDummyDateStrat")
        Me.GrpBoxDummyDateStrat.Name = "GrpBoxDummyDateStrat"
        Me.GrpBoxDummyDateStrat.TabStop = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Name = "Label3"
        '
        'txtResultIncVal
        '
        resources.ApplyResources(Me.txtResultIncVal, "txtResultIncVal")
        Me.txtResultIncVal.Name = "txtResultIncVal"
        '
        'DateStratMaxVal
        '
        Me.DateStratMaxVal.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        resources.ApplyResources(Me.DateStratMaxVal, "DateStratMaxVal")
        Me.DateStratMaxVal.Name = "DateStratMaxVal"
        '
        'DateStratMinVal
        '
        Me.DateStratMinVal.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        resources.ApplyResources(Me.DateStratMinVal, "DateStratMinVal")
        Me.DateStratMinVal.Name = "DateStratMinVal"
        '
        'cboDateStratPeriodType
        '
        Me.cboDateStratPeriodType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDateStratPeriodType.FormattingEnabled = True
        resources.ApplyResources(Me.cboDateStratPeriodType, "cboDateStratPeriodType")
        Me.cboDateStratPeriodType.Name = "cboDateStratPeriodType"
        '
        'cboDateStratFieldToStrat
        '
        Me.cboDateStratFieldToStrat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDateStratFieldToStrat.FormattingEnabled = True
        resources.ApplyResources(Me.cboDateStratFieldToStrat, "cboDateStratFieldToStrat")
        Me.cboDateStratFieldToStrat.Name = "cboDateStratFieldToStrat"
        '
        'cboDateStratFieldToTotal
        '
        Me.cboDateStratFieldToTotal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDateStratFieldToTotal.FormattingEnabled = True
        resources.ApplyResources(Me.cboDateStratFieldToTotal, "cboDateStratFieldToTotal")
        Me.cboDateStratFieldToTotal.Name = "cboDateStratFieldToTotal"
        '
        'lblIncrementValue
        '
        resources.ApplyResources(Me.lblIncrementValue, "lblIncrementValue")
        Me.lblIncrementValue.Name = "lblIncrementValue"
        '
        'lblMaxValue
        '
        resources.ApplyResources(Me.lblMaxValue, "lblMaxValue")
        Me.lblMaxValue.Name = "lblMaxValue"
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
        'lblFieldtoTotal
        '
        resources.ApplyResources(Me.lblFieldtoTotal, "lblFieldtoTotal")
        Me.lblFieldtoTotal.Name = "lblFieldtoTotal"
        '
        'lblFieldtoStratify
        '
        resources.ApplyResources(Me.lblFieldtoStratify, "lblFieldtoStratify")
        Me.lblFieldtoStratify.Name = "lblFieldtoStratify"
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
        Me.GrpBoxGroupOn.Controls.Add(Me.Label1)
        Me.GrpBoxGroupOn.Controls.Add(Me.lstGrpSelFlds)
        resources.ApplyResources(Me.GrpBoxGroupOn, "GrpBoxGroupOn")
        Me.GrpBoxGroupOn.Name = "GrpBoxGroupOn"
        Me.GrpBoxGroupOn.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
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
        Me.ConditionRange.Controls.Add(Me.GrpBoxDateStratConditionRange)
        Me.ConditionRange.Name = "ConditionRange"
        '
        'GrpBoxDateStratConditionRange
        '
        Me.GrpBoxDateStratConditionRange.Controls.Add(Me.GrpBoxRangeDummy)
        Me.GrpBoxDateStratConditionRange.Controls.Add(Me.GrpBoxConditionDummy)
        resources.ApplyResources(Me.GrpBoxDateStratConditionRange, "GrpBoxDateStratConditionRange")
        Me.GrpBoxDateStratConditionRange.Name = "GrpBoxDateStratConditionRange"
        Me.GrpBoxDateStratConditionRange.TabStop = False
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
        Me.txtTo.Name = "txtTo"
        '
        'txtFrom
        '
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
        '
        'DataGridViewTextBoxColumn2
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        '
        'Btn_QuickTip
        '
        resources.ApplyResources(Me.Btn_QuickTip, "Btn_QuickTip")
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'FrmStratifiedRandomDate
        '
        Me.AcceptButton = Me.buttonOk
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.buttonCancel
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.buttonOk)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmStratifiedRandomDate"
        Me.TabControl1.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.GrpBoxDateStratDummy.ResumeLayout(False)
        Me.GrpBoxDateStratDummy.PerformLayout()
        Me.GrpBoxDateStrratDummy.ResumeLayout(False)
        Me.GrpBoxDateStrratDummy.PerformLayout()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxDummyDateStrat.ResumeLayout(False)
        Me.GrpBoxDummyDateStrat.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.GrpBoxGroupOn.ResumeLayout(False)
        Me.GrpBoxGroupOn.PerformLayout()
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxDateStratConditionRange.ResumeLayout(False)
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabControl1 As System.Windows.Forms.CustomTabControl
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxDateStratDummy As System.Windows.Forms.GroupBox
    Friend WithEvents GrpBoxDateStrratDummy As System.Windows.Forms.GroupBox
    Friend WithEvents buttonClear As System.Windows.Forms.Button
    Friend WithEvents buttonFill As System.Windows.Forms.Button
    Friend WithEvents radioFreeIntervals As System.Windows.Forms.RadioButton
    Friend WithEvents radioAutoFill As System.Windows.Forms.RadioButton
    Friend WithEvents GrpBoxDummyDateStrat As System.Windows.Forms.GroupBox
    Friend WithEvents txtResultIncVal As System.Windows.Forms.TextBox
    Friend WithEvents DateStratMaxVal As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateStratMinVal As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboDateStratPeriodType As System.Windows.Forms.ComboBox
    Friend WithEvents cboDateStratFieldToStrat As System.Windows.Forms.ComboBox
    Friend WithEvents cboDateStratFieldToTotal As System.Windows.Forms.ComboBox
    Friend WithEvents lblIncrementValue As System.Windows.Forms.Label
    Friend WithEvents lblMaxValue As System.Windows.Forms.Label
    Friend WithEvents lblMinValue As System.Windows.Forms.Label
    Friend WithEvents lblPeriodType As System.Windows.Forms.Label
    Friend WithEvents lblFieldtoTotal As System.Windows.Forms.Label
    Friend WithEvents lblFieldtoStratify As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxGroupOn As System.Windows.Forms.GroupBox
    Friend WithEvents ConditionRange As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxDateStratConditionRange As System.Windows.Forms.GroupBox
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
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents buttonOk As System.Windows.Forms.Button
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CalendarColumn1 As SolroTix.CalendarColumn
    Friend WithEvents CalendarColumn2 As SolroTix.CalendarColumn
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstGrpSelFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents dgIntervals As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As SolroTix.CalendarColumn
    Friend WithEvents Column4 As SolroTix.CalendarColumn
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button

End Class
