<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmsatisfiedRandomNumeric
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmsatisfiedRandomNumeric))
        Me.tabCtrlNumericStrat = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.buttonFinish = New System.Windows.Forms.Button()
        Me.buttonNext = New System.Windows.Forms.Button()
        Me.buttonPrevious = New System.Windows.Forms.Button()
        Me.buttonClose = New System.Windows.Forms.Button()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.NumericStratiDummyGrpBox = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GrpBoxNumericStratDummy = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dgIntervals = New System.Windows.Forms.DataGridView()
        Me.LowerLimit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UpperLimit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.buttonClear = New System.Windows.Forms.Button()
        Me.buttonFill = New System.Windows.Forms.Button()
        Me.radioFreeInterval = New System.Windows.Forms.RadioButton()
        Me.radioAutoFill = New System.Windows.Forms.RadioButton()
        Me.GrpBoxNumericStratDummyContent = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtResultIncrementValue = New System.Windows.Forms.TextBox()
        Me.txtResultMinValue = New System.Windows.Forms.TextBox()
        Me.txtResultMaxValue = New System.Windows.Forms.TextBox()
        Me.cboFieldToTotal = New System.Windows.Forms.ComboBox()
        Me.cboFieldToStratify = New System.Windows.Forms.ComboBox()
        Me.lblIncrementValue = New System.Windows.Forms.Label()
        Me.lblMaxValue = New System.Windows.Forms.Label()
        Me.lblMinValue = New System.Windows.Forms.Label()
        Me.lblFieldtoTotal = New System.Windows.Forms.Label()
        Me.lblFieldtoStratify = New System.Windows.Forms.Label()
        Me.grpby = New System.Windows.Forms.TabPage()
        Me.GrpBoxGroupOn = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.ConditionRange = New System.Windows.Forms.TabPage()
        Me.GrpBoxAnalysisStratNumericConRange = New System.Windows.Forms.GroupBox()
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
        Me.txtFromRange = New System.Windows.Forms.TextBox()
        Me.buttonOk = New System.Windows.Forms.Button()
        Me.buttonNumStratHelp = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.tabCtrlNumericStrat.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.NumericStratiDummyGrpBox.SuspendLayout()
        Me.GrpBoxNumericStratDummy.SuspendLayout()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxNumericStratDummyContent.SuspendLayout()
        Me.grpby.SuspendLayout()
        Me.GrpBoxGroupOn.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxAnalysisStratNumericConRange.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabCtrlNumericStrat
        '
        Me.tabCtrlNumericStrat.Controls.Add(Me.Input)
        Me.tabCtrlNumericStrat.Controls.Add(Me.grpby)
        Me.tabCtrlNumericStrat.Controls.Add(Me.ConditionRange)
        Me.tabCtrlNumericStrat.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.tabCtrlNumericStrat.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlNumericStrat.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlNumericStrat.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabCtrlNumericStrat.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabCtrlNumericStrat.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabCtrlNumericStrat.DisplayStyleProvider.FocusTrack = False
        Me.tabCtrlNumericStrat.DisplayStyleProvider.HotTrack = True
        Me.tabCtrlNumericStrat.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabCtrlNumericStrat.DisplayStyleProvider.Opacity = 1.0!
        Me.tabCtrlNumericStrat.DisplayStyleProvider.Overlap = 16
        Me.tabCtrlNumericStrat.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabCtrlNumericStrat.DisplayStyleProvider.Radius = 16
        Me.tabCtrlNumericStrat.DisplayStyleProvider.ShowTabCloser = False
        Me.tabCtrlNumericStrat.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabCtrlNumericStrat.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlNumericStrat.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabCtrlNumericStrat.HotTrack = True
        resources.ApplyResources(Me.tabCtrlNumericStrat, "tabCtrlNumericStrat")
        Me.tabCtrlNumericStrat.Name = "tabCtrlNumericStrat"
        Me.tabCtrlNumericStrat.SelectedIndex = 0
        '
        'Input
        '
        resources.ApplyResources(Me.Input, "Input")
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.buttonFinish)
        Me.Input.Controls.Add(Me.buttonNext)
        Me.Input.Controls.Add(Me.buttonPrevious)
        Me.Input.Controls.Add(Me.buttonClose)
        Me.Input.Controls.Add(Me.buttonHelp)
        Me.Input.Controls.Add(Me.NumericStratiDummyGrpBox)
        Me.Input.Name = "Input"
        '
        'buttonFinish
        '
        resources.ApplyResources(Me.buttonFinish, "buttonFinish")
        Me.buttonFinish.Name = "buttonFinish"
        Me.buttonFinish.UseVisualStyleBackColor = True
        '
        'buttonNext
        '
        resources.ApplyResources(Me.buttonNext, "buttonNext")
        Me.buttonNext.Name = "buttonNext"
        Me.buttonNext.UseVisualStyleBackColor = True
        '
        'buttonPrevious
        '
        resources.ApplyResources(Me.buttonPrevious, "buttonPrevious")
        Me.buttonPrevious.Name = "buttonPrevious"
        Me.buttonPrevious.UseVisualStyleBackColor = True
        '
        'buttonClose
        '
        resources.ApplyResources(Me.buttonClose, "buttonClose")
        Me.buttonClose.Name = "buttonClose"
        Me.buttonClose.UseVisualStyleBackColor = True
        '
        'buttonHelp
        '
        resources.ApplyResources(Me.buttonHelp, "buttonHelp")
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'NumericStratiDummyGrpBox
        '
        Me.NumericStratiDummyGrpBox.Controls.Add(Me.Label2)
        Me.NumericStratiDummyGrpBox.Controls.Add(Me.GrpBoxNumericStratDummy)
        Me.NumericStratiDummyGrpBox.Controls.Add(Me.GrpBoxNumericStratDummyContent)
        resources.ApplyResources(Me.NumericStratiDummyGrpBox, "NumericStratiDummyGrpBox")
        Me.NumericStratiDummyGrpBox.Name = "NumericStratiDummyGrpBox"
        Me.NumericStratiDummyGrpBox.TabStop = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Name = "Label2"
        '
        'GrpBoxNumericStratDummy
        '
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.Label4)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.Label5)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.dgIntervals)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.buttonClear)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.buttonFill)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.radioFreeInterval)
        Me.GrpBoxNumericStratDummy.Controls.Add(Me.radioAutoFill)
        resources.ApplyResources(Me.GrpBoxNumericStratDummy, "GrpBoxNumericStratDummy")
        Me.GrpBoxNumericStratDummy.Name = "GrpBoxNumericStratDummy"
        Me.GrpBoxNumericStratDummy.TabStop = False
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
        Me.dgIntervals.AllowUserToDeleteRows = False
        Me.dgIntervals.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.dgIntervals.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgIntervals.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LowerLimit, Me.UpperLimit})
        Me.dgIntervals.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        resources.ApplyResources(Me.dgIntervals, "dgIntervals")
        Me.dgIntervals.Name = "dgIntervals"
        Me.dgIntervals.RowHeadersVisible = False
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
        Me.radioFreeInterval.UseVisualStyleBackColor = True
        '
        'radioAutoFill
        '
        resources.ApplyResources(Me.radioAutoFill, "radioAutoFill")
        Me.radioAutoFill.Checked = True
        Me.radioAutoFill.Name = "radioAutoFill"
        Me.radioAutoFill.TabStop = True
        Me.radioAutoFill.UseVisualStyleBackColor = True
        '
        'GrpBoxNumericStratDummyContent
        '
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.Label3)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.txtResultIncrementValue)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.txtResultMinValue)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.txtResultMaxValue)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.cboFieldToTotal)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.cboFieldToStratify)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.lblIncrementValue)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.lblMaxValue)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.lblMinValue)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.lblFieldtoTotal)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.lblFieldtoStratify)
        resources.ApplyResources(Me.GrpBoxNumericStratDummyContent, "GrpBoxNumericStratDummyContent")
        Me.GrpBoxNumericStratDummyContent.Name = "GrpBoxNumericStratDummyContent"
        Me.GrpBoxNumericStratDummyContent.TabStop = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Name = "Label3"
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
        'cboFieldToTotal
        '
        Me.cboFieldToTotal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFieldToTotal.FormattingEnabled = True
        resources.ApplyResources(Me.cboFieldToTotal, "cboFieldToTotal")
        Me.cboFieldToTotal.Name = "cboFieldToTotal"
        '
        'cboFieldToStratify
        '
        Me.cboFieldToStratify.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFieldToStratify.FormattingEnabled = True
        resources.ApplyResources(Me.cboFieldToStratify, "cboFieldToStratify")
        Me.cboFieldToStratify.Name = "cboFieldToStratify"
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
        'grpby
        '
        Me.grpby.BackColor = System.Drawing.SystemColors.Window
        Me.grpby.Controls.Add(Me.GrpBoxGroupOn)
        resources.ApplyResources(Me.grpby, "grpby")
        Me.grpby.Name = "grpby"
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
        Me.ConditionRange.Controls.Add(Me.GrpBoxAnalysisStratNumericConRange)
        Me.ConditionRange.Name = "ConditionRange"
        '
        'GrpBoxAnalysisStratNumericConRange
        '
        Me.GrpBoxAnalysisStratNumericConRange.Controls.Add(Me.GrpBoxRangeDummy)
        Me.GrpBoxAnalysisStratNumericConRange.Controls.Add(Me.GrpBoxConditionDummy)
        resources.ApplyResources(Me.GrpBoxAnalysisStratNumericConRange, "GrpBoxAnalysisStratNumericConRange")
        Me.GrpBoxAnalysisStratNumericConRange.Name = "GrpBoxAnalysisStratNumericConRange"
        Me.GrpBoxAnalysisStratNumericConRange.TabStop = False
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
        'txtFromRange
        '
        resources.ApplyResources(Me.txtFromRange, "txtFromRange")
        Me.txtFromRange.Name = "txtFromRange"
        '
        'buttonOk
        '
        resources.ApplyResources(Me.buttonOk, "buttonOk")
        Me.buttonOk.Name = "buttonOk"
        Me.buttonOk.UseVisualStyleBackColor = True
        '
        'buttonNumStratHelp
        '
        resources.ApplyResources(Me.buttonNumStratHelp, "buttonNumStratHelp")
        Me.buttonNumStratHelp.Name = "buttonNumStratHelp"
        Me.buttonNumStratHelp.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        resources.ApplyResources(Me.Btn_QuickTip, "Btn_QuickTip")
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'frmsatisfiedRandomNumeric
        '
        Me.AcceptButton = Me.buttonOk
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.buttonCancel
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.tabCtrlNumericStrat)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.txtFromRange)
        Me.Controls.Add(Me.buttonOk)
        Me.Controls.Add(Me.buttonNumStratHelp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmsatisfiedRandomNumeric"
        Me.tabCtrlNumericStrat.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.NumericStratiDummyGrpBox.ResumeLayout(False)
        Me.NumericStratiDummyGrpBox.PerformLayout()
        Me.GrpBoxNumericStratDummy.ResumeLayout(False)
        Me.GrpBoxNumericStratDummy.PerformLayout()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxNumericStratDummyContent.ResumeLayout(False)
        Me.GrpBoxNumericStratDummyContent.PerformLayout()
        Me.grpby.ResumeLayout(False)
        Me.GrpBoxGroupOn.ResumeLayout(False)
        Me.GrpBoxGroupOn.PerformLayout()
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxAnalysisStratNumericConRange.ResumeLayout(False)
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tabCtrlNumericStrat As CustomTabControl
    Friend WithEvents Input As TabPage
    Friend WithEvents buttonFinish As Button
    Friend WithEvents buttonNext As Button
    Friend WithEvents buttonPrevious As Button
    Friend WithEvents buttonClose As Button
    Friend WithEvents buttonHelp As Button
    Friend WithEvents NumericStratiDummyGrpBox As GroupBox
    Friend WithEvents GrpBoxNumericStratDummy As GroupBox
    Friend WithEvents dgIntervals As DataGridView
    Friend WithEvents LowerLimit As DataGridViewTextBoxColumn
    Friend WithEvents UpperLimit As DataGridViewTextBoxColumn
    Friend WithEvents buttonClear As Button
    Friend WithEvents buttonFill As Button
    Friend WithEvents radioFreeInterval As RadioButton
    Friend WithEvents radioAutoFill As RadioButton
    Friend WithEvents GrpBoxNumericStratDummyContent As GroupBox
    Friend WithEvents txtResultIncrementValue As TextBox
    Friend WithEvents txtResultMinValue As TextBox
    Friend WithEvents txtResultMaxValue As TextBox
    Friend WithEvents cboFieldToTotal As ComboBox
    Friend WithEvents cboFieldToStratify As ComboBox
    Friend WithEvents lblIncrementValue As Label
    Friend WithEvents lblMaxValue As Label
    Friend WithEvents lblMinValue As Label
    Friend WithEvents lblFieldtoTotal As Label
    Friend WithEvents lblFieldtoStratify As Label
    Friend WithEvents grpby As TabPage
    Friend WithEvents GrpBoxGroupOn As GroupBox
    Friend WithEvents ConditionRange As TabPage
    Friend WithEvents GrpBoxAnalysisStratNumericConRange As GroupBox
    Friend WithEvents GrpBoxRangeDummy As GroupBox
    Friend WithEvents txtTo As NumericUpDown
    Friend WithEvents txtFrom As NumericUpDown
    Friend WithEvents lblTo As Label
    Friend WithEvents lblFrom As Label
    Friend WithEvents OptRange As RadioButton
    Friend WithEvents OptAll As RadioButton
    Friend WithEvents GrpBoxConditionDummy As GroupBox
    Friend WithEvents lblEnterQuery As Label
    Friend WithEvents txtCondition As TextBox
    Friend WithEvents CmdFX As Button
    Friend WithEvents buttonCancel As Button
    Friend WithEvents txtFromRange As TextBox
    Friend WithEvents buttonOk As Button
    Friend WithEvents buttonNumStratHelp As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents lstGrpSelFlds As CheckedListBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Btn_QuickTip As Button
End Class
