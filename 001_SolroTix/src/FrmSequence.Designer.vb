<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSequence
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSequence))
        Me.lstAvlFlds = New System.Windows.Forms.ListBox()
        Me.tabCtrlDataSequence = New System.Windows.Forms.CustomTabControl()
        Me.FieldforSequence = New System.Windows.Forms.TabPage()
        Me.GrpBoxDataSequence = New System.Windows.Forms.GroupBox()
        Me.lstSequence = New System.Windows.Forms.ListBox()
        Me.GroupOnField = New System.Windows.Forms.TabPage()
        Me.GrpBoxDataSequenceGroupOnField = New System.Windows.Forms.GroupBox()
        Me.lstSelFlds = New System.Windows.Forms.ListBox()
        Me.buttonDataSequencePriorityUpArrow = New System.Windows.Forms.Button()
        Me.buttonDataSequencePriorityDownArrow = New System.Windows.Forms.Button()
        Me.butnDataSequenceDoubleLeftArrow = New System.Windows.Forms.Button()
        Me.butnDataSequenceSingleLeftArrow = New System.Windows.Forms.Button()
        Me.butnDataSequenceDoubleRightArrow = New System.Windows.Forms.Button()
        Me.butnDataSequenceSingleRightArrow = New System.Windows.Forms.Button()
        Me.labelSelectedFields = New System.Windows.Forms.Label()
        Me.labelAvailableFields = New System.Windows.Forms.Label()
        Me.Tab_GrpBy = New System.Windows.Forms.TabPage()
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
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.tabCtrlDataSequence.SuspendLayout()
        Me.FieldforSequence.SuspendLayout()
        Me.GrpBoxDataSequence.SuspendLayout()
        Me.GroupOnField.SuspendLayout()
        Me.GrpBoxDataSequenceGroupOnField.SuspendLayout()
        Me.Tab_GrpBy.SuspendLayout()
        Me.Grp_Groupbox.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        Me.Grp_ResultOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstAvlFlds
        '
        Me.lstAvlFlds.FormattingEnabled = True
        resources.ApplyResources(Me.lstAvlFlds, "lstAvlFlds")
        Me.lstAvlFlds.Name = "lstAvlFlds"
        '
        'tabCtrlDataSequence
        '
        Me.tabCtrlDataSequence.Controls.Add(Me.FieldforSequence)
        Me.tabCtrlDataSequence.Controls.Add(Me.GroupOnField)
        Me.tabCtrlDataSequence.Controls.Add(Me.Tab_GrpBy)
        Me.tabCtrlDataSequence.Controls.Add(Me.ConditionRange)
        Me.tabCtrlDataSequence.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.tabCtrlDataSequence.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlDataSequence.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlDataSequence.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabCtrlDataSequence.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabCtrlDataSequence.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabCtrlDataSequence.DisplayStyleProvider.FocusTrack = False
        Me.tabCtrlDataSequence.DisplayStyleProvider.HotTrack = True
        Me.tabCtrlDataSequence.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabCtrlDataSequence.DisplayStyleProvider.Opacity = 1!
        Me.tabCtrlDataSequence.DisplayStyleProvider.Overlap = 16
        Me.tabCtrlDataSequence.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabCtrlDataSequence.DisplayStyleProvider.Radius = 20
        Me.tabCtrlDataSequence.DisplayStyleProvider.ShowTabCloser = False
        Me.tabCtrlDataSequence.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabCtrlDataSequence.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlDataSequence.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabCtrlDataSequence.HotTrack = True
        resources.ApplyResources(Me.tabCtrlDataSequence, "tabCtrlDataSequence")
        Me.tabCtrlDataSequence.Name = "tabCtrlDataSequence"
        Me.tabCtrlDataSequence.SelectedIndex = 0
        '
        'FieldforSequence
        '
        resources.ApplyResources(Me.FieldforSequence, "FieldforSequence")
        Me.FieldforSequence.BackColor = System.Drawing.SystemColors.Control
        Me.FieldforSequence.Controls.Add(Me.GrpBoxDataSequence)
        Me.FieldforSequence.Name = "FieldforSequence"
        '
        'GrpBoxDataSequence
        '
        Me.GrpBoxDataSequence.Controls.Add(Me.lstSequence)
        resources.ApplyResources(Me.GrpBoxDataSequence, "GrpBoxDataSequence")
        Me.GrpBoxDataSequence.Name = "GrpBoxDataSequence"
        Me.GrpBoxDataSequence.TabStop = False
        '
        'lstSequence
        '
        Me.lstSequence.FormattingEnabled = True
        resources.ApplyResources(Me.lstSequence, "lstSequence")
        Me.lstSequence.Name = "lstSequence"
        '
        'GroupOnField
        '
        resources.ApplyResources(Me.GroupOnField, "GroupOnField")
        Me.GroupOnField.BackColor = System.Drawing.SystemColors.Window
        Me.GroupOnField.Controls.Add(Me.GrpBoxDataSequenceGroupOnField)
        Me.GroupOnField.Name = "GroupOnField"
        '
        'GrpBoxDataSequenceGroupOnField
        '
        Me.GrpBoxDataSequenceGroupOnField.Controls.Add(Me.lstSelFlds)
        Me.GrpBoxDataSequenceGroupOnField.Controls.Add(Me.lstAvlFlds)
        Me.GrpBoxDataSequenceGroupOnField.Controls.Add(Me.buttonDataSequencePriorityUpArrow)
        Me.GrpBoxDataSequenceGroupOnField.Controls.Add(Me.buttonDataSequencePriorityDownArrow)
        Me.GrpBoxDataSequenceGroupOnField.Controls.Add(Me.butnDataSequenceDoubleLeftArrow)
        Me.GrpBoxDataSequenceGroupOnField.Controls.Add(Me.butnDataSequenceSingleLeftArrow)
        Me.GrpBoxDataSequenceGroupOnField.Controls.Add(Me.butnDataSequenceDoubleRightArrow)
        Me.GrpBoxDataSequenceGroupOnField.Controls.Add(Me.butnDataSequenceSingleRightArrow)
        Me.GrpBoxDataSequenceGroupOnField.Controls.Add(Me.labelSelectedFields)
        Me.GrpBoxDataSequenceGroupOnField.Controls.Add(Me.labelAvailableFields)
        resources.ApplyResources(Me.GrpBoxDataSequenceGroupOnField, "GrpBoxDataSequenceGroupOnField")
        Me.GrpBoxDataSequenceGroupOnField.Name = "GrpBoxDataSequenceGroupOnField"
        Me.GrpBoxDataSequenceGroupOnField.TabStop = False
        '
        'lstSelFlds
        '
        Me.lstSelFlds.FormattingEnabled = True
        resources.ApplyResources(Me.lstSelFlds, "lstSelFlds")
        Me.lstSelFlds.Name = "lstSelFlds"
        '
        'buttonDataSequencePriorityUpArrow
        '
        resources.ApplyResources(Me.buttonDataSequencePriorityUpArrow, "buttonDataSequencePriorityUpArrow")
        Me.buttonDataSequencePriorityUpArrow.Name = "buttonDataSequencePriorityUpArrow"
        Me.buttonDataSequencePriorityUpArrow.UseVisualStyleBackColor = True
        '
        'buttonDataSequencePriorityDownArrow
        '
        resources.ApplyResources(Me.buttonDataSequencePriorityDownArrow, "buttonDataSequencePriorityDownArrow")
        Me.buttonDataSequencePriorityDownArrow.Name = "buttonDataSequencePriorityDownArrow"
        Me.buttonDataSequencePriorityDownArrow.UseVisualStyleBackColor = True
        '
        'butnDataSequenceDoubleLeftArrow
        '
        resources.ApplyResources(Me.butnDataSequenceDoubleLeftArrow, "butnDataSequenceDoubleLeftArrow")
        Me.butnDataSequenceDoubleLeftArrow.Name = "butnDataSequenceDoubleLeftArrow"
        Me.butnDataSequenceDoubleLeftArrow.UseVisualStyleBackColor = True
        '
        'butnDataSequenceSingleLeftArrow
        '
        resources.ApplyResources(Me.butnDataSequenceSingleLeftArrow, "butnDataSequenceSingleLeftArrow")
        Me.butnDataSequenceSingleLeftArrow.Name = "butnDataSequenceSingleLeftArrow"
        Me.butnDataSequenceSingleLeftArrow.UseVisualStyleBackColor = True
        '
        'butnDataSequenceDoubleRightArrow
        '
        resources.ApplyResources(Me.butnDataSequenceDoubleRightArrow, "butnDataSequenceDoubleRightArrow")
        Me.butnDataSequenceDoubleRightArrow.Name = "butnDataSequenceDoubleRightArrow"
        Me.butnDataSequenceDoubleRightArrow.UseVisualStyleBackColor = True
        '
        'butnDataSequenceSingleRightArrow
        '
        resources.ApplyResources(Me.butnDataSequenceSingleRightArrow, "butnDataSequenceSingleRightArrow")
        Me.butnDataSequenceSingleRightArrow.Name = "butnDataSequenceSingleRightArrow"
        Me.butnDataSequenceSingleRightArrow.UseVisualStyleBackColor = True
        '
        'labelSelectedFields
        '
        resources.ApplyResources(Me.labelSelectedFields, "labelSelectedFields")
        Me.labelSelectedFields.Name = "labelSelectedFields"
        '
        'labelAvailableFields
        '
        resources.ApplyResources(Me.labelAvailableFields, "labelAvailableFields")
        Me.labelAvailableFields.Name = "labelAvailableFields"
        '
        'Tab_GrpBy
        '
        Me.Tab_GrpBy.BackColor = System.Drawing.SystemColors.Control
        Me.Tab_GrpBy.Controls.Add(Me.Grp_Groupbox)
        resources.ApplyResources(Me.Tab_GrpBy, "Tab_GrpBy")
        Me.Tab_GrpBy.Name = "Tab_GrpBy"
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
        'FrmSequence
        '
        Me.AcceptButton = Me.buttonOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.buttonCancel
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Grp_ResultOption)
        Me.Controls.Add(Me.tabCtrlDataSequence)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.buttonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSequence"
        Me.tabCtrlDataSequence.ResumeLayout(False)
        Me.FieldforSequence.ResumeLayout(False)
        Me.GrpBoxDataSequence.ResumeLayout(False)
        Me.GroupOnField.ResumeLayout(False)
        Me.GrpBoxDataSequenceGroupOnField.ResumeLayout(False)
        Me.GrpBoxDataSequenceGroupOnField.PerformLayout()
        Me.Tab_GrpBy.ResumeLayout(False)
        Me.Grp_Groupbox.ResumeLayout(False)
        Me.Grp_Groupbox.PerformLayout()
        Me.ConditionRange.ResumeLayout(False)
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstAvlFlds As System.Windows.Forms.ListBox
    Friend WithEvents tabCtrlDataSequence As CustomTabControl
    Friend WithEvents FieldforSequence As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxDataSequence As System.Windows.Forms.GroupBox
    Friend WithEvents lstSequence As System.Windows.Forms.ListBox
    Friend WithEvents GroupOnField As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxDataSequenceGroupOnField As System.Windows.Forms.GroupBox
    Friend WithEvents lstSelFlds As System.Windows.Forms.ListBox
    Friend WithEvents buttonDataSequencePriorityUpArrow As System.Windows.Forms.Button
    Friend WithEvents buttonDataSequencePriorityDownArrow As System.Windows.Forms.Button
    Friend WithEvents butnDataSequenceDoubleLeftArrow As System.Windows.Forms.Button
    Friend WithEvents butnDataSequenceSingleLeftArrow As System.Windows.Forms.Button
    Friend WithEvents butnDataSequenceDoubleRightArrow As System.Windows.Forms.Button
    Friend WithEvents butnDataSequenceSingleRightArrow As System.Windows.Forms.Button
    Friend WithEvents labelSelectedFields As System.Windows.Forms.Label
    Friend WithEvents labelAvailableFields As System.Windows.Forms.Label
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
    Friend WithEvents Tab_GrpBy As System.Windows.Forms.TabPage
    Friend WithEvents Grp_Groupbox As System.Windows.Forms.GroupBox
    Friend WithEvents lstGrpSelFlds As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Grp_ResultOption As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExcelSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ResultForm As System.Windows.Forms.RadioButton
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As Button
End Class
