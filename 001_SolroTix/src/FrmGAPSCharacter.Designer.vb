<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGAPSCharacter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmGAPSCharacter))
        Me.txtTo = New System.Windows.Forms.NumericUpDown()
        Me.txtFrom = New System.Windows.Forms.NumericUpDown()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.tabCtrlCharacterGapDetectionTabs = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.GrpBoxCharacterGapDetectionInputData = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtResultCharacterGapDetectionFieldMaskVal = New System.Windows.Forms.TextBox()
        Me.txtResultCharacterGapDetectionFieldMaskVal2 = New System.Windows.Forms.MaskedTextBox()
        Me.lblFieldMask = New System.Windows.Forms.Label()
        Me.GrpBoxNumericGapDetectionInnput = New System.Windows.Forms.GroupBox()
        Me.txtResultCharacterGapDetectionInputEndingVal = New System.Windows.Forms.TextBox()
        Me.txtResultCharacterGapDetectionInputStartingVal = New System.Windows.Forms.TextBox()
        Me.txtResultCharacterGapDetectionInputIntervalVal = New System.Windows.Forms.TextBox()
        Me.lblIntervals = New System.Windows.Forms.Label()
        Me.lblEndingValue = New System.Windows.Forms.Label()
        Me.lblStartingValue = New System.Windows.Forms.Label()
        Me.lblNumberofValues = New System.Windows.Forms.Label()
        Me.cboDataCharacterGap = New System.Windows.Forms.ComboBox()
        Me.lblFieldstoDetectGap = New System.Windows.Forms.Label()
        Me.Tab_Grpby = New System.Windows.Forms.TabPage()
        Me.Grp_Groupbox = New System.Windows.Forms.GroupBox()
        Me.lstGrpSelFlds = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ConditionRange = New System.Windows.Forms.TabPage()
        Me.GrpBoxCharacterGapDetectionConditionRange = New System.Windows.Forms.GroupBox()
        Me.GrpBoxRangeDummy = New System.Windows.Forms.GroupBox()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.OptRange = New System.Windows.Forms.RadioButton()
        Me.OptAll = New System.Windows.Forms.RadioButton()
        Me.GrpBoxConditionDummy = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblEnterQuery = New System.Windows.Forms.Label()
        Me.txtCondition = New System.Windows.Forms.TextBox()
        Me.CmdFX = New System.Windows.Forms.Button()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCtrlCharacterGapDetectionTabs.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GrpBoxCharacterGapDetectionInputData.SuspendLayout()
        Me.GrpBoxNumericGapDetectionInnput.SuspendLayout()
        Me.Tab_Grpby.SuspendLayout()
        Me.Grp_Groupbox.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxCharacterGapDetectionConditionRange.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        Me.GrpBoxConditionDummy.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp_ResultOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtTo
        '
        Me.txtTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtTo, "txtTo")
        Me.txtTo.Name = "txtTo"
        '
        'txtFrom
        '
        Me.txtFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtFrom, "txtFrom")
        Me.txtFrom.Name = "txtFrom"
        '
        'lblFrom
        '
        resources.ApplyResources(Me.lblFrom, "lblFrom")
        Me.lblFrom.Name = "lblFrom"
        '
        'tabCtrlCharacterGapDetectionTabs
        '
        Me.tabCtrlCharacterGapDetectionTabs.Controls.Add(Me.Input)
        Me.tabCtrlCharacterGapDetectionTabs.Controls.Add(Me.Tab_Grpby)
        Me.tabCtrlCharacterGapDetectionTabs.Controls.Add(Me.ConditionRange)
        Me.tabCtrlCharacterGapDetectionTabs.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.tabCtrlCharacterGapDetectionTabs.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlCharacterGapDetectionTabs.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlCharacterGapDetectionTabs.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabCtrlCharacterGapDetectionTabs.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabCtrlCharacterGapDetectionTabs.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabCtrlCharacterGapDetectionTabs.DisplayStyleProvider.FocusTrack = False
        Me.tabCtrlCharacterGapDetectionTabs.DisplayStyleProvider.HotTrack = True
        Me.tabCtrlCharacterGapDetectionTabs.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabCtrlCharacterGapDetectionTabs.DisplayStyleProvider.Opacity = 1.0!
        Me.tabCtrlCharacterGapDetectionTabs.DisplayStyleProvider.Overlap = 16
        Me.tabCtrlCharacterGapDetectionTabs.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabCtrlCharacterGapDetectionTabs.DisplayStyleProvider.Radius = 16
        Me.tabCtrlCharacterGapDetectionTabs.DisplayStyleProvider.ShowTabCloser = False
        Me.tabCtrlCharacterGapDetectionTabs.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabCtrlCharacterGapDetectionTabs.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlCharacterGapDetectionTabs.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabCtrlCharacterGapDetectionTabs.HotTrack = True
        resources.ApplyResources(Me.tabCtrlCharacterGapDetectionTabs, "tabCtrlCharacterGapDetectionTabs")
        Me.tabCtrlCharacterGapDetectionTabs.Name = "tabCtrlCharacterGapDetectionTabs"
        Me.tabCtrlCharacterGapDetectionTabs.SelectedIndex = 0
        '
        'Input
        '
        resources.ApplyResources(Me.Input, "Input")
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GrpBoxCharacterGapDetectionInputData)
        Me.Input.Name = "Input"
        '
        'GrpBoxCharacterGapDetectionInputData
        '
        Me.GrpBoxCharacterGapDetectionInputData.Controls.Add(Me.Label2)
        Me.GrpBoxCharacterGapDetectionInputData.Controls.Add(Me.txtResultCharacterGapDetectionFieldMaskVal)
        Me.GrpBoxCharacterGapDetectionInputData.Controls.Add(Me.txtResultCharacterGapDetectionFieldMaskVal2)
        Me.GrpBoxCharacterGapDetectionInputData.Controls.Add(Me.lblFieldMask)
        Me.GrpBoxCharacterGapDetectionInputData.Controls.Add(Me.GrpBoxNumericGapDetectionInnput)
        Me.GrpBoxCharacterGapDetectionInputData.Controls.Add(Me.cboDataCharacterGap)
        Me.GrpBoxCharacterGapDetectionInputData.Controls.Add(Me.lblFieldstoDetectGap)
        resources.ApplyResources(Me.GrpBoxCharacterGapDetectionInputData, "GrpBoxCharacterGapDetectionInputData")
        Me.GrpBoxCharacterGapDetectionInputData.Name = "GrpBoxCharacterGapDetectionInputData"
        Me.GrpBoxCharacterGapDetectionInputData.TabStop = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Name = "Label2"
        '
        'txtResultCharacterGapDetectionFieldMaskVal
        '
        resources.ApplyResources(Me.txtResultCharacterGapDetectionFieldMaskVal, "txtResultCharacterGapDetectionFieldMaskVal")
        Me.txtResultCharacterGapDetectionFieldMaskVal.Name = "txtResultCharacterGapDetectionFieldMaskVal"
        '
        'txtResultCharacterGapDetectionFieldMaskVal2
        '
        resources.ApplyResources(Me.txtResultCharacterGapDetectionFieldMaskVal2, "txtResultCharacterGapDetectionFieldMaskVal2")
        Me.txtResultCharacterGapDetectionFieldMaskVal2.Name = "txtResultCharacterGapDetectionFieldMaskVal2"
        '
        'lblFieldMask
        '
        resources.ApplyResources(Me.lblFieldMask, "lblFieldMask")
        Me.lblFieldMask.Name = "lblFieldMask"
        '
        'GrpBoxNumericGapDetectionInnput
        '
        Me.GrpBoxNumericGapDetectionInnput.Controls.Add(Me.txtResultCharacterGapDetectionInputEndingVal)
        Me.GrpBoxNumericGapDetectionInnput.Controls.Add(Me.txtResultCharacterGapDetectionInputStartingVal)
        Me.GrpBoxNumericGapDetectionInnput.Controls.Add(Me.txtResultCharacterGapDetectionInputIntervalVal)
        Me.GrpBoxNumericGapDetectionInnput.Controls.Add(Me.lblIntervals)
        Me.GrpBoxNumericGapDetectionInnput.Controls.Add(Me.lblEndingValue)
        Me.GrpBoxNumericGapDetectionInnput.Controls.Add(Me.lblStartingValue)
        Me.GrpBoxNumericGapDetectionInnput.Controls.Add(Me.lblNumberofValues)
        resources.ApplyResources(Me.GrpBoxNumericGapDetectionInnput, "GrpBoxNumericGapDetectionInnput")
        Me.GrpBoxNumericGapDetectionInnput.Name = "GrpBoxNumericGapDetectionInnput"
        Me.GrpBoxNumericGapDetectionInnput.TabStop = False
        '
        'txtResultCharacterGapDetectionInputEndingVal
        '
        resources.ApplyResources(Me.txtResultCharacterGapDetectionInputEndingVal, "txtResultCharacterGapDetectionInputEndingVal")
        Me.txtResultCharacterGapDetectionInputEndingVal.Name = "txtResultCharacterGapDetectionInputEndingVal"
        '
        'txtResultCharacterGapDetectionInputStartingVal
        '
        resources.ApplyResources(Me.txtResultCharacterGapDetectionInputStartingVal, "txtResultCharacterGapDetectionInputStartingVal")
        Me.txtResultCharacterGapDetectionInputStartingVal.Name = "txtResultCharacterGapDetectionInputStartingVal"
        '
        'txtResultCharacterGapDetectionInputIntervalVal
        '
        resources.ApplyResources(Me.txtResultCharacterGapDetectionInputIntervalVal, "txtResultCharacterGapDetectionInputIntervalVal")
        Me.txtResultCharacterGapDetectionInputIntervalVal.Name = "txtResultCharacterGapDetectionInputIntervalVal"
        '
        'lblIntervals
        '
        resources.ApplyResources(Me.lblIntervals, "lblIntervals")
        Me.lblIntervals.Name = "lblIntervals"
        '
        'lblEndingValue
        '
        resources.ApplyResources(Me.lblEndingValue, "lblEndingValue")
        Me.lblEndingValue.Name = "lblEndingValue"
        '
        'lblStartingValue
        '
        resources.ApplyResources(Me.lblStartingValue, "lblStartingValue")
        Me.lblStartingValue.Name = "lblStartingValue"
        '
        'lblNumberofValues
        '
        resources.ApplyResources(Me.lblNumberofValues, "lblNumberofValues")
        Me.lblNumberofValues.Name = "lblNumberofValues"
        '
        'cboDataCharacterGap
        '
        Me.cboDataCharacterGap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDataCharacterGap.FormattingEnabled = True
        resources.ApplyResources(Me.cboDataCharacterGap, "cboDataCharacterGap")
        Me.cboDataCharacterGap.Name = "cboDataCharacterGap"
        '
        'lblFieldstoDetectGap
        '
        resources.ApplyResources(Me.lblFieldstoDetectGap, "lblFieldstoDetectGap")
        Me.lblFieldstoDetectGap.Name = "lblFieldstoDetectGap"
        '
        'Tab_Grpby
        '
        Me.Tab_Grpby.BackColor = System.Drawing.SystemColors.Control
        Me.Tab_Grpby.Controls.Add(Me.Grp_Groupbox)
        resources.ApplyResources(Me.Tab_Grpby, "Tab_Grpby")
        Me.Tab_Grpby.Name = "Tab_Grpby"
        '
        'Grp_Groupbox
        '
        Me.Grp_Groupbox.Controls.Add(Me.lstGrpSelFlds)
        Me.Grp_Groupbox.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.Grp_Groupbox, "Grp_Groupbox")
        Me.Grp_Groupbox.Name = "Grp_Groupbox"
        Me.Grp_Groupbox.TabStop = False
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.FormattingEnabled = True
        resources.ApplyResources(Me.lstGrpSelFlds, "lstGrpSelFlds")
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'ConditionRange
        '
        resources.ApplyResources(Me.ConditionRange, "ConditionRange")
        Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
        Me.ConditionRange.Controls.Add(Me.GrpBoxCharacterGapDetectionConditionRange)
        Me.ConditionRange.Name = "ConditionRange"
        '
        'GrpBoxCharacterGapDetectionConditionRange
        '
        Me.GrpBoxCharacterGapDetectionConditionRange.Controls.Add(Me.GrpBoxRangeDummy)
        Me.GrpBoxCharacterGapDetectionConditionRange.Controls.Add(Me.GrpBoxConditionDummy)
        resources.ApplyResources(Me.GrpBoxCharacterGapDetectionConditionRange, "GrpBoxCharacterGapDetectionConditionRange")
        Me.GrpBoxCharacterGapDetectionConditionRange.Name = "GrpBoxCharacterGapDetectionConditionRange"
        Me.GrpBoxCharacterGapDetectionConditionRange.TabStop = False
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
        'lblTo
        '
        resources.ApplyResources(Me.lblTo, "lblTo")
        Me.lblTo.Name = "lblTo"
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
        'buttonOK
        '
        resources.ApplyResources(Me.buttonOK, "buttonOK")
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'buttonHelp
        '
        resources.ApplyResources(Me.buttonHelp, "buttonHelp")
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.buttonCancel, "buttonCancel")
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Grp_ResultOption
        '
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
        Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
        resources.ApplyResources(Me.Grp_ResultOption, "Grp_ResultOption")
        Me.Grp_ResultOption.Name = "Grp_ResultOption"
        Me.Grp_ResultOption.TabStop = False
        '
        'Rb_ExcelSheet
        '
        resources.ApplyResources(Me.Rb_ExcelSheet, "Rb_ExcelSheet")
        Me.Rb_ExcelSheet.Name = "Rb_ExcelSheet"
        Me.Rb_ExcelSheet.UseVisualStyleBackColor = True
        '
        'Rb_ResultForm
        '
        resources.ApplyResources(Me.Rb_ResultForm, "Rb_ResultForm")
        Me.Rb_ResultForm.Checked = True
        Me.Rb_ResultForm.Name = "Rb_ResultForm"
        Me.Rb_ResultForm.TabStop = True
        Me.Rb_ResultForm.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        resources.ApplyResources(Me.Btn_QuickTip, "Btn_QuickTip")
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'FrmGAPSCharacter
        '
        Me.AcceptButton = Me.buttonOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.buttonCancel
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Grp_ResultOption)
        Me.Controls.Add(Me.tabCtrlCharacterGapDetectionTabs)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.buttonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmGAPSCharacter"
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCtrlCharacterGapDetectionTabs.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.GrpBoxCharacterGapDetectionInputData.ResumeLayout(False)
        Me.GrpBoxCharacterGapDetectionInputData.PerformLayout()
        Me.GrpBoxNumericGapDetectionInnput.ResumeLayout(False)
        Me.GrpBoxNumericGapDetectionInnput.PerformLayout()
        Me.Tab_Grpby.ResumeLayout(False)
        Me.Grp_Groupbox.ResumeLayout(False)
        Me.Grp_Groupbox.PerformLayout()
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxCharacterGapDetectionConditionRange.ResumeLayout(False)
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtTo As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents tabCtrlCharacterGapDetectionTabs As System.Windows.Forms.CustomTabControl
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxCharacterGapDetectionInputData As System.Windows.Forms.GroupBox
    Friend WithEvents txtResultCharacterGapDetectionFieldMaskVal2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblFieldMask As System.Windows.Forms.Label
    Friend WithEvents GrpBoxNumericGapDetectionInnput As System.Windows.Forms.GroupBox
    Friend WithEvents txtResultCharacterGapDetectionInputEndingVal As System.Windows.Forms.TextBox
    Friend WithEvents txtResultCharacterGapDetectionInputStartingVal As System.Windows.Forms.TextBox
    Friend WithEvents txtResultCharacterGapDetectionInputIntervalVal As System.Windows.Forms.TextBox
    Friend WithEvents lblIntervals As System.Windows.Forms.Label
    Friend WithEvents lblEndingValue As System.Windows.Forms.Label
    Friend WithEvents lblStartingValue As System.Windows.Forms.Label
    Friend WithEvents lblNumberofValues As System.Windows.Forms.Label
    Friend WithEvents cboDataCharacterGap As System.Windows.Forms.ComboBox
    Friend WithEvents lblFieldstoDetectGap As System.Windows.Forms.Label
    Friend WithEvents ConditionRange As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxCharacterGapDetectionConditionRange As System.Windows.Forms.GroupBox
    Friend WithEvents GrpBoxRangeDummy As System.Windows.Forms.GroupBox
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents OptRange As System.Windows.Forms.RadioButton
    Friend WithEvents OptAll As System.Windows.Forms.RadioButton
    Friend WithEvents GrpBoxConditionDummy As System.Windows.Forms.GroupBox
    Friend WithEvents lblEnterQuery As System.Windows.Forms.Label
    Friend WithEvents txtCondition As System.Windows.Forms.TextBox
    Friend WithEvents CmdFX As System.Windows.Forms.Button
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents txtResultCharacterGapDetectionFieldMaskVal As System.Windows.Forms.TextBox
    Friend WithEvents Tab_Grpby As System.Windows.Forms.TabPage
    Friend WithEvents Grp_Groupbox As System.Windows.Forms.GroupBox
    Friend WithEvents lstGrpSelFlds As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Grp_ResultOption As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExcelSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ResultForm As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
