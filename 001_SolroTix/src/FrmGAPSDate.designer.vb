<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGAPSDate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmGAPSDate))
        Me.txtTo = New System.Windows.Forms.NumericUpDown()
        Me.txtFrom = New System.Windows.Forms.NumericUpDown()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.tabCtrlDateGapDetection = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.GrpBoxDateGapDetection = New System.Windows.Forms.GroupBox()
        Me.GrpBoxNumericGapDetectionInnput = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.txtResultDateGapDetectionIntervalVal = New System.Windows.Forms.TextBox()
        Me.lblIntervals = New System.Windows.Forms.Label()
        Me.lblLatestDate = New System.Windows.Forms.Label()
        Me.lblEarliestDate = New System.Windows.Forms.Label()
        Me.radioRangeValues = New System.Windows.Forms.RadioButton()
        Me.radioAllValues = New System.Windows.Forms.RadioButton()
        Me.lblNumberofValues = New System.Windows.Forms.Label()
        Me.cboDataDateGapDetectionFieldsToDetect = New System.Windows.Forms.ComboBox()
        Me.lblFieldstoDetectGap = New System.Windows.Forms.Label()
        Me.Tab_groupBy = New System.Windows.Forms.TabPage()
        Me.Grp_Groupbox = New System.Windows.Forms.GroupBox()
        Me.lstGrpSelFlds = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ConditionRange = New System.Windows.Forms.TabPage()
        Me.GrpBoxDateGapDetectionConditionRange = New System.Windows.Forms.GroupBox()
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
        Me.tabCtrlDateGapDetection.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GrpBoxDateGapDetection.SuspendLayout()
        Me.GrpBoxNumericGapDetectionInnput.SuspendLayout()
        Me.Tab_groupBy.SuspendLayout()
        Me.Grp_Groupbox.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxDateGapDetectionConditionRange.SuspendLayout()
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
        'tabCtrlDateGapDetection
        '
        Me.tabCtrlDateGapDetection.Controls.Add(Me.Input)
        Me.tabCtrlDateGapDetection.Controls.Add(Me.Tab_groupBy)
        Me.tabCtrlDateGapDetection.Controls.Add(Me.ConditionRange)
        Me.tabCtrlDateGapDetection.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.tabCtrlDateGapDetection.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlDateGapDetection.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlDateGapDetection.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabCtrlDateGapDetection.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabCtrlDateGapDetection.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabCtrlDateGapDetection.DisplayStyleProvider.FocusTrack = False
        Me.tabCtrlDateGapDetection.DisplayStyleProvider.HotTrack = True
        Me.tabCtrlDateGapDetection.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabCtrlDateGapDetection.DisplayStyleProvider.Opacity = 1!
        Me.tabCtrlDateGapDetection.DisplayStyleProvider.Overlap = 16
        Me.tabCtrlDateGapDetection.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabCtrlDateGapDetection.DisplayStyleProvider.Radius = 16
        Me.tabCtrlDateGapDetection.DisplayStyleProvider.ShowTabCloser = False
        Me.tabCtrlDateGapDetection.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabCtrlDateGapDetection.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlDateGapDetection.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabCtrlDateGapDetection.HotTrack = True
        resources.ApplyResources(Me.tabCtrlDateGapDetection, "tabCtrlDateGapDetection")
        Me.tabCtrlDateGapDetection.Name = "tabCtrlDateGapDetection"
        Me.tabCtrlDateGapDetection.SelectedIndex = 0
        '
        'Input
        '
        resources.ApplyResources(Me.Input, "Input")
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GrpBoxDateGapDetection)
        Me.Input.Name = "Input"
        '
        'GrpBoxDateGapDetection
        '
        Me.GrpBoxDateGapDetection.Controls.Add(Me.GrpBoxNumericGapDetectionInnput)
        Me.GrpBoxDateGapDetection.Controls.Add(Me.cboDataDateGapDetectionFieldsToDetect)
        Me.GrpBoxDateGapDetection.Controls.Add(Me.lblFieldstoDetectGap)
        resources.ApplyResources(Me.GrpBoxDateGapDetection, "GrpBoxDateGapDetection")
        Me.GrpBoxDateGapDetection.Name = "GrpBoxDateGapDetection"
        Me.GrpBoxDateGapDetection.TabStop = False
        '
        'GrpBoxNumericGapDetectionInnput
        '
        Me.GrpBoxNumericGapDetectionInnput.Controls.Add(Me.Label2)
        Me.GrpBoxNumericGapDetectionInnput.Controls.Add(Me.DateTimePicker2)
        Me.GrpBoxNumericGapDetectionInnput.Controls.Add(Me.DateTimePicker1)
        Me.GrpBoxNumericGapDetectionInnput.Controls.Add(Me.txtResultDateGapDetectionIntervalVal)
        Me.GrpBoxNumericGapDetectionInnput.Controls.Add(Me.lblIntervals)
        Me.GrpBoxNumericGapDetectionInnput.Controls.Add(Me.lblLatestDate)
        Me.GrpBoxNumericGapDetectionInnput.Controls.Add(Me.lblEarliestDate)
        Me.GrpBoxNumericGapDetectionInnput.Controls.Add(Me.radioRangeValues)
        Me.GrpBoxNumericGapDetectionInnput.Controls.Add(Me.radioAllValues)
        Me.GrpBoxNumericGapDetectionInnput.Controls.Add(Me.lblNumberofValues)
        resources.ApplyResources(Me.GrpBoxNumericGapDetectionInnput, "GrpBoxNumericGapDetectionInnput")
        Me.GrpBoxNumericGapDetectionInnput.Name = "GrpBoxNumericGapDetectionInnput"
        Me.GrpBoxNumericGapDetectionInnput.TabStop = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Name = "Label2"
        '
        'DateTimePicker2
        '
        resources.ApplyResources(Me.DateTimePicker2, "DateTimePicker2")
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2.Name = "DateTimePicker2"
        '
        'DateTimePicker1
        '
        resources.ApplyResources(Me.DateTimePicker1, "DateTimePicker1")
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1.Name = "DateTimePicker1"
        '
        'txtResultDateGapDetectionIntervalVal
        '
        resources.ApplyResources(Me.txtResultDateGapDetectionIntervalVal, "txtResultDateGapDetectionIntervalVal")
        Me.txtResultDateGapDetectionIntervalVal.Name = "txtResultDateGapDetectionIntervalVal"
        '
        'lblIntervals
        '
        resources.ApplyResources(Me.lblIntervals, "lblIntervals")
        Me.lblIntervals.Name = "lblIntervals"
        '
        'lblLatestDate
        '
        resources.ApplyResources(Me.lblLatestDate, "lblLatestDate")
        Me.lblLatestDate.Name = "lblLatestDate"
        '
        'lblEarliestDate
        '
        resources.ApplyResources(Me.lblEarliestDate, "lblEarliestDate")
        Me.lblEarliestDate.Name = "lblEarliestDate"
        '
        'radioRangeValues
        '
        resources.ApplyResources(Me.radioRangeValues, "radioRangeValues")
        Me.radioRangeValues.Name = "radioRangeValues"
        Me.radioRangeValues.UseVisualStyleBackColor = True
        '
        'radioAllValues
        '
        resources.ApplyResources(Me.radioAllValues, "radioAllValues")
        Me.radioAllValues.Checked = True
        Me.radioAllValues.Name = "radioAllValues"
        Me.radioAllValues.TabStop = True
        Me.radioAllValues.UseVisualStyleBackColor = True
        '
        'lblNumberofValues
        '
        resources.ApplyResources(Me.lblNumberofValues, "lblNumberofValues")
        Me.lblNumberofValues.Name = "lblNumberofValues"
        '
        'cboDataDateGapDetectionFieldsToDetect
        '
        Me.cboDataDateGapDetectionFieldsToDetect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDataDateGapDetectionFieldsToDetect.FormattingEnabled = True
        resources.ApplyResources(Me.cboDataDateGapDetectionFieldsToDetect, "cboDataDateGapDetectionFieldsToDetect")
        Me.cboDataDateGapDetectionFieldsToDetect.Name = "cboDataDateGapDetectionFieldsToDetect"
        '
        'lblFieldstoDetectGap
        '
        resources.ApplyResources(Me.lblFieldstoDetectGap, "lblFieldstoDetectGap")
        Me.lblFieldstoDetectGap.Name = "lblFieldstoDetectGap"
        '
        'Tab_groupBy
        '
        Me.Tab_groupBy.BackColor = System.Drawing.SystemColors.Control
        Me.Tab_groupBy.Controls.Add(Me.Grp_Groupbox)
        resources.ApplyResources(Me.Tab_groupBy, "Tab_groupBy")
        Me.Tab_groupBy.Name = "Tab_groupBy"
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
        Me.ConditionRange.Controls.Add(Me.GrpBoxDateGapDetectionConditionRange)
        Me.ConditionRange.Name = "ConditionRange"
        '
        'GrpBoxDateGapDetectionConditionRange
        '
        Me.GrpBoxDateGapDetectionConditionRange.Controls.Add(Me.GrpBoxRangeDummy)
        Me.GrpBoxDateGapDetectionConditionRange.Controls.Add(Me.GrpBoxConditionDummy)
        resources.ApplyResources(Me.GrpBoxDateGapDetectionConditionRange, "GrpBoxDateGapDetectionConditionRange")
        Me.GrpBoxDateGapDetectionConditionRange.Name = "GrpBoxDateGapDetectionConditionRange"
        Me.GrpBoxDateGapDetectionConditionRange.TabStop = False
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
        'FrmGAPSDate
        '
        Me.AcceptButton = Me.buttonOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.buttonCancel
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Grp_ResultOption)
        Me.Controls.Add(Me.tabCtrlDateGapDetection)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.buttonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmGAPSDate"
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCtrlDateGapDetection.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.GrpBoxDateGapDetection.ResumeLayout(False)
        Me.GrpBoxDateGapDetection.PerformLayout()
        Me.GrpBoxNumericGapDetectionInnput.ResumeLayout(False)
        Me.GrpBoxNumericGapDetectionInnput.PerformLayout()
        Me.Tab_groupBy.ResumeLayout(False)
        Me.Grp_Groupbox.ResumeLayout(False)
        Me.Grp_Groupbox.PerformLayout()
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxDateGapDetectionConditionRange.ResumeLayout(False)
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
    Friend WithEvents tabCtrlDateGapDetection As System.Windows.Forms.CustomTabControl
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxDateGapDetection As System.Windows.Forms.GroupBox
    Friend WithEvents GrpBoxNumericGapDetectionInnput As System.Windows.Forms.GroupBox
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtResultDateGapDetectionIntervalVal As System.Windows.Forms.TextBox
    Friend WithEvents lblIntervals As System.Windows.Forms.Label
    Friend WithEvents lblLatestDate As System.Windows.Forms.Label
    Friend WithEvents lblEarliestDate As System.Windows.Forms.Label
    Friend WithEvents radioRangeValues As System.Windows.Forms.RadioButton
    Friend WithEvents radioAllValues As System.Windows.Forms.RadioButton
    Friend WithEvents lblNumberofValues As System.Windows.Forms.Label
    Friend WithEvents cboDataDateGapDetectionFieldsToDetect As System.Windows.Forms.ComboBox
    Friend WithEvents lblFieldstoDetectGap As System.Windows.Forms.Label
    Friend WithEvents ConditionRange As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxDateGapDetectionConditionRange As System.Windows.Forms.GroupBox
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
    Friend WithEvents Tab_groupBy As System.Windows.Forms.TabPage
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
