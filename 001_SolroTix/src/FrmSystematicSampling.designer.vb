<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSystematicSampling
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSystematicSampling))
        Me.tabCtrlSystematicSampling = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.txtResultEndingRecordNumber = New System.Windows.Forms.NumericUpDown()
        Me.txtResultStartingRecordNumber = New System.Windows.Forms.NumericUpDown()
        Me.txtResultTotalInterval = New System.Windows.Forms.TextBox()
        Me.txtResultSelectionInterval = New System.Windows.Forms.TextBox()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.GrpBoxRange = New System.Windows.Forms.GroupBox()
        Me.radioRecords = New System.Windows.Forms.RadioButton()
        Me.radioInterval = New System.Windows.Forms.RadioButton()
        Me.lblRecordsPick = New System.Windows.Forms.Label()
        Me.lblSelectInterval = New System.Windows.Forms.Label()
        Me.lblNterRecNum = New System.Windows.Forms.Label()
        Me.lblStartingRecordNumber = New System.Windows.Forms.Label()
        Me.lblRecordAvailable = New System.Windows.Forms.Label()
        Me.SelectFields = New System.Windows.Forms.TabPage()
        Me.ChkSelectAll = New System.Windows.Forms.CheckBox()
        Me.lstAvlFlds = New System.Windows.Forms.CheckedListBox()
        Me.lblAvailableFields = New System.Windows.Forms.Label()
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
        Me.tabCtrlSystematicSampling.SuspendLayout()
        Me.Input.SuspendLayout()
        CType(Me.txtResultEndingRecordNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtResultStartingRecordNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxRange.SuspendLayout()
        Me.SelectFields.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp_ResultOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabCtrlSystematicSampling
        '
        Me.tabCtrlSystematicSampling.Controls.Add(Me.Input)
        Me.tabCtrlSystematicSampling.Controls.Add(Me.SelectFields)
        Me.tabCtrlSystematicSampling.Controls.Add(Me.ConditionRange)
        Me.tabCtrlSystematicSampling.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.FocusTrack = False
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.HotTrack = True
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.Opacity = 1.0!
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.Overlap = 16
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.Radius = 16
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.ShowTabCloser = False
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlSystematicSampling.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabCtrlSystematicSampling.HotTrack = True
        resources.ApplyResources(Me.tabCtrlSystematicSampling, "tabCtrlSystematicSampling")
        Me.tabCtrlSystematicSampling.Name = "tabCtrlSystematicSampling"
        Me.tabCtrlSystematicSampling.SelectedIndex = 0
        '
        'Input
        '
        resources.ApplyResources(Me.Input, "Input")
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.txtResultEndingRecordNumber)
        Me.Input.Controls.Add(Me.txtResultStartingRecordNumber)
        Me.Input.Controls.Add(Me.txtResultTotalInterval)
        Me.Input.Controls.Add(Me.txtResultSelectionInterval)
        Me.Input.Controls.Add(Me.lblTotal)
        Me.Input.Controls.Add(Me.GrpBoxRange)
        Me.Input.Controls.Add(Me.lblRecordsPick)
        Me.Input.Controls.Add(Me.lblSelectInterval)
        Me.Input.Controls.Add(Me.lblNterRecNum)
        Me.Input.Controls.Add(Me.lblStartingRecordNumber)
        Me.Input.Controls.Add(Me.lblRecordAvailable)
        Me.Input.Name = "Input"
        '
        'txtResultEndingRecordNumber
        '
        Me.txtResultEndingRecordNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtResultEndingRecordNumber, "txtResultEndingRecordNumber")
        Me.txtResultEndingRecordNumber.Name = "txtResultEndingRecordNumber"
        '
        'txtResultStartingRecordNumber
        '
        Me.txtResultStartingRecordNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtResultStartingRecordNumber, "txtResultStartingRecordNumber")
        Me.txtResultStartingRecordNumber.Name = "txtResultStartingRecordNumber"
        '
        'txtResultTotalInterval
        '
        resources.ApplyResources(Me.txtResultTotalInterval, "txtResultTotalInterval")
        Me.txtResultTotalInterval.Name = "txtResultTotalInterval"
        '
        'txtResultSelectionInterval
        '
        resources.ApplyResources(Me.txtResultSelectionInterval, "txtResultSelectionInterval")
        Me.txtResultSelectionInterval.Name = "txtResultSelectionInterval"
        '
        'lblTotal
        '
        resources.ApplyResources(Me.lblTotal, "lblTotal")
        Me.lblTotal.Name = "lblTotal"
        '
        'GrpBoxRange
        '
        Me.GrpBoxRange.Controls.Add(Me.radioRecords)
        Me.GrpBoxRange.Controls.Add(Me.radioInterval)
        resources.ApplyResources(Me.GrpBoxRange, "GrpBoxRange")
        Me.GrpBoxRange.Name = "GrpBoxRange"
        Me.GrpBoxRange.TabStop = False
        '
        'radioRecords
        '
        resources.ApplyResources(Me.radioRecords, "radioRecords")
        Me.radioRecords.Name = "radioRecords"
        Me.radioRecords.TabStop = True
        Me.radioRecords.UseVisualStyleBackColor = True
        '
        'radioInterval
        '
        resources.ApplyResources(Me.radioInterval, "radioInterval")
        Me.radioInterval.Name = "radioInterval"
        Me.radioInterval.TabStop = True
        Me.radioInterval.UseVisualStyleBackColor = True
        '
        'lblRecordsPick
        '
        resources.ApplyResources(Me.lblRecordsPick, "lblRecordsPick")
        Me.lblRecordsPick.Name = "lblRecordsPick"
        '
        'lblSelectInterval
        '
        resources.ApplyResources(Me.lblSelectInterval, "lblSelectInterval")
        Me.lblSelectInterval.Name = "lblSelectInterval"
        '
        'lblNterRecNum
        '
        resources.ApplyResources(Me.lblNterRecNum, "lblNterRecNum")
        Me.lblNterRecNum.Name = "lblNterRecNum"
        '
        'lblStartingRecordNumber
        '
        resources.ApplyResources(Me.lblStartingRecordNumber, "lblStartingRecordNumber")
        Me.lblStartingRecordNumber.Name = "lblStartingRecordNumber"
        '
        'lblRecordAvailable
        '
        resources.ApplyResources(Me.lblRecordAvailable, "lblRecordAvailable")
        Me.lblRecordAvailable.Name = "lblRecordAvailable"
        '
        'SelectFields
        '
        resources.ApplyResources(Me.SelectFields, "SelectFields")
        Me.SelectFields.BackColor = System.Drawing.SystemColors.Control
        Me.SelectFields.Controls.Add(Me.ChkSelectAll)
        Me.SelectFields.Controls.Add(Me.lstAvlFlds)
        Me.SelectFields.Controls.Add(Me.lblAvailableFields)
        Me.SelectFields.Name = "SelectFields"
        '
        'ChkSelectAll
        '
        resources.ApplyResources(Me.ChkSelectAll, "ChkSelectAll")
        Me.ChkSelectAll.Name = "ChkSelectAll"
        Me.ChkSelectAll.UseVisualStyleBackColor = True
        '
        'lstAvlFlds
        '
        Me.lstAvlFlds.CheckOnClick = True
        Me.lstAvlFlds.FormattingEnabled = True
        resources.ApplyResources(Me.lstAvlFlds, "lstAvlFlds")
        Me.lstAvlFlds.Name = "lstAvlFlds"
        '
        'lblAvailableFields
        '
        resources.ApplyResources(Me.lblAvailableFields, "lblAvailableFields")
        Me.lblAvailableFields.Name = "lblAvailableFields"
        '
        'ConditionRange
        '
        resources.ApplyResources(Me.ConditionRange, "ConditionRange")
        Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
        Me.ConditionRange.Controls.Add(Me.GrpBoxRangeDummy)
        Me.ConditionRange.Controls.Add(Me.GrpBoxConditionDummy)
        Me.ConditionRange.Name = "ConditionRange"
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
        'FrmSystematicSampling
        '
        Me.AcceptButton = Me.buttonOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.buttonCancel
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Grp_ResultOption)
        Me.Controls.Add(Me.tabCtrlSystematicSampling)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.buttonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSystematicSampling"
        Me.tabCtrlSystematicSampling.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.Input.PerformLayout()
        CType(Me.txtResultEndingRecordNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtResultStartingRecordNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxRange.ResumeLayout(False)
        Me.GrpBoxRange.PerformLayout()
        Me.SelectFields.ResumeLayout(False)
        Me.SelectFields.PerformLayout()
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabCtrlSystematicSampling As System.Windows.Forms.CustomTabControl
    Friend WithEvents Input As System.Windows.Forms.TabPage
    Friend WithEvents txtResultEndingRecordNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtResultStartingRecordNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtResultTotalInterval As System.Windows.Forms.TextBox
    Friend WithEvents txtResultSelectionInterval As System.Windows.Forms.TextBox
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents GrpBoxRange As System.Windows.Forms.GroupBox
    Friend WithEvents radioRecords As System.Windows.Forms.RadioButton
    Friend WithEvents radioInterval As System.Windows.Forms.RadioButton
    Friend WithEvents lblRecordsPick As System.Windows.Forms.Label
    Friend WithEvents lblSelectInterval As System.Windows.Forms.Label
    Friend WithEvents lblNterRecNum As System.Windows.Forms.Label
    Friend WithEvents lblStartingRecordNumber As System.Windows.Forms.Label
    Friend WithEvents lblRecordAvailable As System.Windows.Forms.Label
    Friend WithEvents SelectFields As System.Windows.Forms.TabPage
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
    Friend WithEvents txtCondition As System.Windows.Forms.TextBox
    Friend WithEvents CmdFX As System.Windows.Forms.Button
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ChkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents lstAvlFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblAvailableFields As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Grp_ResultOption As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExcelSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ResultForm As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button

End Class
