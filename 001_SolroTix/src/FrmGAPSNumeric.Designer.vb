<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGAPSNumeric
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmGAPSNumeric))
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.GrpBoxNumericGapDetectionInput = New System.Windows.Forms.GroupBox()
        Me.GrpBoxNumericGapDetectionInnput = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.txtResultNumericGapDetectionEndingValue = New System.Windows.Forms.TextBox()
        Me.txtResultNumericGapDetectionStartingValue = New System.Windows.Forms.TextBox()
        Me.lblIntervals = New System.Windows.Forms.Label()
        Me.lblEndingValue = New System.Windows.Forms.Label()
        Me.lblStartingValue = New System.Windows.Forms.Label()
        Me.cboDataNumericGapDetectionFieldsToDetect = New System.Windows.Forms.ComboBox()
        Me.lblFieldstoDetectGap = New System.Windows.Forms.Label()
        Me.Tab_GroupBY = New System.Windows.Forms.TabPage()
        Me.Grp_Groupbox = New System.Windows.Forms.GroupBox()
        Me.lstGrpSelFlds = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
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
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GrpBoxNumericGapDetectionInput.SuspendLayout()
        Me.GrpBoxNumericGapDetectionInnput.SuspendLayout()
        Me.Tab_GroupBY.SuspendLayout()
        Me.Grp_Groupbox.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp_ResultOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Input)
        Me.TabControl1.Controls.Add(Me.Tab_GroupBY)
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
        Me.TabControl1.HotTrack = True
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'Input
        '
        resources.ApplyResources(Me.Input, "Input")
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GrpBoxNumericGapDetectionInput)
        Me.Input.Name = "Input"
        '
        'GrpBoxNumericGapDetectionInput
        '
        Me.GrpBoxNumericGapDetectionInput.Controls.Add(Me.GrpBoxNumericGapDetectionInnput)
        Me.GrpBoxNumericGapDetectionInput.Controls.Add(Me.cboDataNumericGapDetectionFieldsToDetect)
        Me.GrpBoxNumericGapDetectionInput.Controls.Add(Me.lblFieldstoDetectGap)
        resources.ApplyResources(Me.GrpBoxNumericGapDetectionInput, "GrpBoxNumericGapDetectionInput")
        Me.GrpBoxNumericGapDetectionInput.Name = "GrpBoxNumericGapDetectionInput"
        Me.GrpBoxNumericGapDetectionInput.TabStop = False
        '
        'GrpBoxNumericGapDetectionInnput
        '
        Me.GrpBoxNumericGapDetectionInnput.Controls.Add(Me.Label2)
        Me.GrpBoxNumericGapDetectionInnput.Controls.Add(Me.TextBox3)
        Me.GrpBoxNumericGapDetectionInnput.Controls.Add(Me.txtResultNumericGapDetectionEndingValue)
        Me.GrpBoxNumericGapDetectionInnput.Controls.Add(Me.txtResultNumericGapDetectionStartingValue)
        Me.GrpBoxNumericGapDetectionInnput.Controls.Add(Me.lblIntervals)
        Me.GrpBoxNumericGapDetectionInnput.Controls.Add(Me.lblEndingValue)
        Me.GrpBoxNumericGapDetectionInnput.Controls.Add(Me.lblStartingValue)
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
        'TextBox3
        '
        resources.ApplyResources(Me.TextBox3, "TextBox3")
        Me.TextBox3.Name = "TextBox3"
        '
        'txtResultNumericGapDetectionEndingValue
        '
        resources.ApplyResources(Me.txtResultNumericGapDetectionEndingValue, "txtResultNumericGapDetectionEndingValue")
        Me.txtResultNumericGapDetectionEndingValue.Name = "txtResultNumericGapDetectionEndingValue"
        '
        'txtResultNumericGapDetectionStartingValue
        '
        resources.ApplyResources(Me.txtResultNumericGapDetectionStartingValue, "txtResultNumericGapDetectionStartingValue")
        Me.txtResultNumericGapDetectionStartingValue.Name = "txtResultNumericGapDetectionStartingValue"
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
        'cboDataNumericGapDetectionFieldsToDetect
        '
        Me.cboDataNumericGapDetectionFieldsToDetect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDataNumericGapDetectionFieldsToDetect.FormattingEnabled = True
        resources.ApplyResources(Me.cboDataNumericGapDetectionFieldsToDetect, "cboDataNumericGapDetectionFieldsToDetect")
        Me.cboDataNumericGapDetectionFieldsToDetect.Name = "cboDataNumericGapDetectionFieldsToDetect"
        '
        'lblFieldstoDetectGap
        '
        resources.ApplyResources(Me.lblFieldstoDetectGap, "lblFieldstoDetectGap")
        Me.lblFieldstoDetectGap.Name = "lblFieldstoDetectGap"
        '
        'Tab_GroupBY
        '
        Me.Tab_GroupBY.BackColor = System.Drawing.SystemColors.Control
        Me.Tab_GroupBY.Controls.Add(Me.Grp_Groupbox)
        resources.ApplyResources(Me.Tab_GroupBY, "Tab_GroupBY")
        Me.Tab_GroupBY.Name = "Tab_GroupBY"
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
        'FrmGAPSNumeric
        '
        Me.AcceptButton = Me.buttonOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.buttonCancel
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Grp_ResultOption)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.buttonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmGAPSNumeric"
        Me.TabControl1.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.GrpBoxNumericGapDetectionInput.ResumeLayout(False)
        Me.GrpBoxNumericGapDetectionInput.PerformLayout()
        Me.GrpBoxNumericGapDetectionInnput.ResumeLayout(False)
        Me.GrpBoxNumericGapDetectionInnput.PerformLayout()
        Me.Tab_GroupBY.ResumeLayout(False)
        Me.Grp_Groupbox.ResumeLayout(False)
        Me.Grp_Groupbox.PerformLayout()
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
    Friend WithEvents TabControl1 As CustomTabControl
    Friend WithEvents Input As TabPage
    Friend WithEvents GrpBoxNumericGapDetectionInput As GroupBox
    Friend WithEvents GrpBoxNumericGapDetectionInnput As GroupBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents txtResultNumericGapDetectionEndingValue As TextBox
    Friend WithEvents txtResultNumericGapDetectionStartingValue As TextBox
    Friend WithEvents lblIntervals As Label
    Friend WithEvents lblEndingValue As Label
    Friend WithEvents lblStartingValue As Label
    Friend WithEvents cboDataNumericGapDetectionFieldsToDetect As ComboBox
    Friend WithEvents lblFieldstoDetectGap As Label
    Friend WithEvents ConditionRange As TabPage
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
    Friend WithEvents buttonOK As Button
    Friend WithEvents buttonHelp As Button
    Friend WithEvents buttonCancel As Button
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents Tab_GroupBY As TabPage
    Friend WithEvents Grp_Groupbox As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lstGrpSelFlds As ListBox
    Friend WithEvents Grp_ResultOption As GroupBox
    Friend WithEvents Rb_ExcelSheet As RadioButton
    Friend WithEvents Rb_ResultForm As RadioButton
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents Label2 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Btn_QuickTip As Button
End Class
