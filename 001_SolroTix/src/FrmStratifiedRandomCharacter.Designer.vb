<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmStratifiedRandomCharacter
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmStratifiedRandomCharacter))
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.GrpBoxCharStratDummy = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GrpCharStratDummy = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dgIntervals = New System.Windows.Forms.DataGridView()
        Me.LowerLimit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UpperLimit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.buttonClear = New System.Windows.Forms.Button()
        Me.buttonFill = New System.Windows.Forms.Button()
        Me.radioFreeIntervals = New System.Windows.Forms.RadioButton()
        Me.radioAutoFill = New System.Windows.Forms.RadioButton()
        Me.GrpBoxCharStratDummmy = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtResultCharStratIncrementValue = New System.Windows.Forms.TextBox()
        Me.txtResultCharStratMinValue = New System.Windows.Forms.TextBox()
        Me.txtResultCharStratMaxValue = New System.Windows.Forms.TextBox()
        Me.cboCharStratFieldToStrat = New System.Windows.Forms.ComboBox()
        Me.cboCharStratFieldToTotal = New System.Windows.Forms.ComboBox()
        Me.lblIncrementValue = New System.Windows.Forms.Label()
        Me.lblFieldtoStratify = New System.Windows.Forms.Label()
        Me.lblMaxValue = New System.Windows.Forms.Label()
        Me.lblFieldtoTotal = New System.Windows.Forms.Label()
        Me.lblMinValue = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GrpBoxGroupOn = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.ConditionRange = New System.Windows.Forms.TabPage()
        Me.GrpBoxCharStratConditionRange = New System.Windows.Forms.GroupBox()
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
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GrpBoxCharStratDummy.SuspendLayout()
        Me.GrpCharStratDummy.SuspendLayout()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxCharStratDummmy.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GrpBoxGroupOn.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxCharStratConditionRange.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Input)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.ConditionRange)
        Me.TabControl1.DisplayStyle = CType(5, System.Windows.Forms.TabStyle)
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
        Me.Input.Controls.Add(Me.GrpBoxCharStratDummy)
        Me.Input.Name = "Input"
        '
        'GrpBoxCharStratDummy
        '
        Me.GrpBoxCharStratDummy.Controls.Add(Me.Label2)
        Me.GrpBoxCharStratDummy.Controls.Add(Me.GrpCharStratDummy)
        Me.GrpBoxCharStratDummy.Controls.Add(Me.GrpBoxCharStratDummmy)
        resources.ApplyResources(Me.GrpBoxCharStratDummy, "GrpBoxCharStratDummy")
        Me.GrpBoxCharStratDummy.Name = "GrpBoxCharStratDummy"
        Me.GrpBoxCharStratDummy.TabStop = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Name = "Label2"
        '
        'GrpCharStratDummy
        '
        Me.GrpCharStratDummy.Controls.Add(Me.Label5)
        Me.GrpCharStratDummy.Controls.Add(Me.Label4)
        Me.GrpCharStratDummy.Controls.Add(Me.dgIntervals)
        Me.GrpCharStratDummy.Controls.Add(Me.buttonClear)
        Me.GrpCharStratDummy.Controls.Add(Me.buttonFill)
        Me.GrpCharStratDummy.Controls.Add(Me.radioFreeIntervals)
        Me.GrpCharStratDummy.Controls.Add(Me.radioAutoFill)
        resources.ApplyResources(Me.GrpCharStratDummy, "GrpCharStratDummy")
        Me.GrpCharStratDummy.Name = "GrpCharStratDummy"
        Me.GrpCharStratDummy.TabStop = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Name = "Label4"
        '
        'dgIntervals
        '
        Me.dgIntervals.AllowUserToDeleteRows = False
        Me.dgIntervals.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.dgIntervals.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgIntervals.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LowerLimit, Me.UpperLimit})
        resources.ApplyResources(Me.dgIntervals, "dgIntervals")
        Me.dgIntervals.Name = "dgIntervals"
        Me.dgIntervals.ReadOnly = True
        Me.dgIntervals.RowHeadersVisible = False
        '
        'LowerLimit
        '
        resources.ApplyResources(Me.LowerLimit, "LowerLimit")
        Me.LowerLimit.Name = "LowerLimit"
        Me.LowerLimit.ReadOnly = True
        '
        'UpperLimit
        '
        resources.ApplyResources(Me.UpperLimit, "UpperLimit")
        Me.UpperLimit.Name = "UpperLimit"
        Me.UpperLimit.ReadOnly = True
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
        'GrpBoxCharStratDummmy
        '
        Me.GrpBoxCharStratDummmy.Controls.Add(Me.Label3)
        Me.GrpBoxCharStratDummmy.Controls.Add(Me.txtResultCharStratIncrementValue)
        Me.GrpBoxCharStratDummmy.Controls.Add(Me.txtResultCharStratMinValue)
        Me.GrpBoxCharStratDummmy.Controls.Add(Me.txtResultCharStratMaxValue)
        Me.GrpBoxCharStratDummmy.Controls.Add(Me.cboCharStratFieldToStrat)
        Me.GrpBoxCharStratDummmy.Controls.Add(Me.cboCharStratFieldToTotal)
        Me.GrpBoxCharStratDummmy.Controls.Add(Me.lblIncrementValue)
        Me.GrpBoxCharStratDummmy.Controls.Add(Me.lblFieldtoStratify)
        Me.GrpBoxCharStratDummmy.Controls.Add(Me.lblMaxValue)
        Me.GrpBoxCharStratDummmy.Controls.Add(Me.lblFieldtoTotal)
        Me.GrpBoxCharStratDummmy.Controls.Add(Me.lblMinValue)
        resources.ApplyResources(Me.GrpBoxCharStratDummmy, "GrpBoxCharStratDummmy")
        Me.GrpBoxCharStratDummmy.Name = "GrpBoxCharStratDummmy"
        Me.GrpBoxCharStratDummmy.TabStop = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Name = "Label3"
        '
        'txtResultCharStratIncrementValue
        '
        resources.ApplyResources(Me.txtResultCharStratIncrementValue, "txtResultCharStratIncrementValue")
        Me.txtResultCharStratIncrementValue.Name = "txtResultCharStratIncrementValue"
        '
        'txtResultCharStratMinValue
        '
        resources.ApplyResources(Me.txtResultCharStratMinValue, "txtResultCharStratMinValue")
        Me.txtResultCharStratMinValue.Name = "txtResultCharStratMinValue"
        '
        'txtResultCharStratMaxValue
        '
        resources.ApplyResources(Me.txtResultCharStratMaxValue, "txtResultCharStratMaxValue")
        Me.txtResultCharStratMaxValue.Name = "txtResultCharStratMaxValue"
        '
        'cboCharStratFieldToStrat
        '
        Me.cboCharStratFieldToStrat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCharStratFieldToStrat.FormattingEnabled = True
        resources.ApplyResources(Me.cboCharStratFieldToStrat, "cboCharStratFieldToStrat")
        Me.cboCharStratFieldToStrat.Name = "cboCharStratFieldToStrat"
        '
        'cboCharStratFieldToTotal
        '
        Me.cboCharStratFieldToTotal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCharStratFieldToTotal.FormattingEnabled = True
        resources.ApplyResources(Me.cboCharStratFieldToTotal, "cboCharStratFieldToTotal")
        Me.cboCharStratFieldToTotal.Name = "cboCharStratFieldToTotal"
        '
        'lblIncrementValue
        '
        resources.ApplyResources(Me.lblIncrementValue, "lblIncrementValue")
        Me.lblIncrementValue.Name = "lblIncrementValue"
        '
        'lblFieldtoStratify
        '
        resources.ApplyResources(Me.lblFieldtoStratify, "lblFieldtoStratify")
        Me.lblFieldtoStratify.Name = "lblFieldtoStratify"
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
        Me.ConditionRange.Controls.Add(Me.GrpBoxCharStratConditionRange)
        Me.ConditionRange.Name = "ConditionRange"
        '
        'GrpBoxCharStratConditionRange
        '
        Me.GrpBoxCharStratConditionRange.Controls.Add(Me.GrpBoxRangeDummy)
        Me.GrpBoxCharStratConditionRange.Controls.Add(Me.GrpBoxConditionDummy)
        resources.ApplyResources(Me.GrpBoxCharStratConditionRange, "GrpBoxCharStratConditionRange")
        Me.GrpBoxCharStratConditionRange.Name = "GrpBoxCharStratConditionRange"
        Me.GrpBoxCharStratConditionRange.TabStop = False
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
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Btn_QuickTip
        '
        resources.ApplyResources(Me.Btn_QuickTip, "Btn_QuickTip")
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'FrmStratifiedRandomCharacter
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
        Me.Name = "FrmStratifiedRandomCharacter"
        Me.TabControl1.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.GrpBoxCharStratDummy.ResumeLayout(False)
        Me.GrpBoxCharStratDummy.PerformLayout()
        Me.GrpCharStratDummy.ResumeLayout(False)
        Me.GrpCharStratDummy.PerformLayout()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxCharStratDummmy.ResumeLayout(False)
        Me.GrpBoxCharStratDummmy.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.GrpBoxGroupOn.ResumeLayout(False)
        Me.GrpBoxGroupOn.PerformLayout()
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxCharStratConditionRange.ResumeLayout(False)
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.CustomTabControl
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxCharStratDummy As System.Windows.Forms.GroupBox
    Friend WithEvents GrpCharStratDummy As System.Windows.Forms.GroupBox
    Friend WithEvents dgIntervals As System.Windows.Forms.DataGridView
    Friend WithEvents LowerLimit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UpperLimit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents buttonClear As System.Windows.Forms.Button
    Friend WithEvents buttonFill As System.Windows.Forms.Button
    Friend WithEvents radioFreeIntervals As System.Windows.Forms.RadioButton
    Friend WithEvents radioAutoFill As System.Windows.Forms.RadioButton
    Friend WithEvents GrpBoxCharStratDummmy As System.Windows.Forms.GroupBox
    Friend WithEvents txtResultCharStratIncrementValue As System.Windows.Forms.TextBox
    Friend WithEvents txtResultCharStratMinValue As System.Windows.Forms.TextBox
    Friend WithEvents txtResultCharStratMaxValue As System.Windows.Forms.TextBox
    Friend WithEvents cboCharStratFieldToStrat As System.Windows.Forms.ComboBox
    Friend WithEvents cboCharStratFieldToTotal As System.Windows.Forms.ComboBox
    Friend WithEvents lblIncrementValue As System.Windows.Forms.Label
    Friend WithEvents lblFieldtoStratify As System.Windows.Forms.Label
    Friend WithEvents lblMaxValue As System.Windows.Forms.Label
    Friend WithEvents lblFieldtoTotal As System.Windows.Forms.Label
    Friend WithEvents lblMinValue As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxGroupOn As System.Windows.Forms.GroupBox
    Friend WithEvents ConditionRange As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxCharStratConditionRange As System.Windows.Forms.GroupBox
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstGrpSelFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
