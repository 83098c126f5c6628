<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAnalysisTotal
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAnalysisTotal))
    Me.tabAnalysisTotal = New System.Windows.Forms.CustomTabControl()
    Me.Total = New System.Windows.Forms.TabPage()
    Me.ChkSelectAll = New System.Windows.Forms.CheckBox()
    Me.lstSelFlds = New System.Windows.Forms.CheckedListBox()
    Me.labelSelectedFields = New System.Windows.Forms.Label()
    Me.Group = New System.Windows.Forms.TabPage()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
    Me.TabPage1 = New System.Windows.Forms.TabPage()
    Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
    Me.ConditionRange = New System.Windows.Forms.TabPage()
    Me.GrpBoxConditionRangeDummy = New System.Windows.Forms.GroupBox()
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
    Me.Chk_MVF = New System.Windows.Forms.CheckBox()
    Me.tabAnalysisTotal.SuspendLayout
    Me.Total.SuspendLayout
    Me.Group.SuspendLayout
    Me.TabPage1.SuspendLayout
    Me.ConditionRange.SuspendLayout
    Me.GrpBoxConditionRangeDummy.SuspendLayout
    Me.GrpBoxRangeDummy.SuspendLayout
    CType(Me.txtTo,System.ComponentModel.ISupportInitialize).BeginInit
    CType(Me.txtFrom,System.ComponentModel.ISupportInitialize).BeginInit
    Me.GrpBoxConditionDummy.SuspendLayout
    Me.Grp_ResultOption.SuspendLayout
    Me.SuspendLayout
    '
    'tabAnalysisTotal
    '
    Me.tabAnalysisTotal.Controls.Add(Me.Total)
    Me.tabAnalysisTotal.Controls.Add(Me.Group)
    Me.tabAnalysisTotal.Controls.Add(Me.TabPage1)
    Me.tabAnalysisTotal.Controls.Add(Me.ConditionRange)
    Me.tabAnalysisTotal.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
    Me.tabAnalysisTotal.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
    Me.tabAnalysisTotal.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
    Me.tabAnalysisTotal.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127,Byte),Integer), CType(CType(157,Byte),Integer), CType(CType(185,Byte),Integer))
    Me.tabAnalysisTotal.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
    Me.tabAnalysisTotal.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
    Me.tabAnalysisTotal.DisplayStyleProvider.FocusTrack = false
    Me.tabAnalysisTotal.DisplayStyleProvider.HotTrack = true
    Me.tabAnalysisTotal.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.tabAnalysisTotal.DisplayStyleProvider.Opacity = CType(1!,Single)
    Me.tabAnalysisTotal.DisplayStyleProvider.Overlap = CType(16,Integer)
    Me.tabAnalysisTotal.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
    Me.tabAnalysisTotal.DisplayStyleProvider.Radius = CType(20,Integer)
    Me.tabAnalysisTotal.DisplayStyleProvider.ShowTabCloser = false
    Me.tabAnalysisTotal.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
    Me.tabAnalysisTotal.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
    Me.tabAnalysisTotal.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
    Me.tabAnalysisTotal.HotTrack = true
    resources.ApplyResources(Me.tabAnalysisTotal, "tabAnalysisTotal")
    Me.tabAnalysisTotal.Name = "tabAnalysisTotal"
    Me.tabAnalysisTotal.SelectedIndex = 0
    '
    'Total
    '
    resources.ApplyResources(Me.Total, "Total")
    Me.Total.BackColor = System.Drawing.SystemColors.Control
    Me.Total.Controls.Add(Me.Chk_MVF)
    Me.Total.Controls.Add(Me.ChkSelectAll)
    Me.Total.Controls.Add(Me.lstSelFlds)
    Me.Total.Controls.Add(Me.labelSelectedFields)
    Me.Total.Name = "Total"
    '
    'ChkSelectAll
    '
    resources.ApplyResources(Me.ChkSelectAll, "ChkSelectAll")
    Me.ChkSelectAll.Name = "ChkSelectAll"
    Me.ChkSelectAll.UseVisualStyleBackColor = true
    '
    'lstSelFlds
    '
    Me.lstSelFlds.CheckOnClick = true
    Me.lstSelFlds.FormattingEnabled = true
    resources.ApplyResources(Me.lstSelFlds, "lstSelFlds")
    Me.lstSelFlds.Name = "lstSelFlds"
    '
    'labelSelectedFields
    '
    resources.ApplyResources(Me.labelSelectedFields, "labelSelectedFields")
    Me.labelSelectedFields.Name = "labelSelectedFields"
    '
    'Group
    '
    resources.ApplyResources(Me.Group, "Group")
    Me.Group.BackColor = System.Drawing.SystemColors.Control
    Me.Group.Controls.Add(Me.Label1)
    Me.Group.Controls.Add(Me.lstGrpSelFlds)
    Me.Group.Name = "Group"
    '
    'Label1
    '
    resources.ApplyResources(Me.Label1, "Label1")
    Me.Label1.Name = "Label1"
    '
    'lstGrpSelFlds
    '
    Me.lstGrpSelFlds.CheckOnClick = true
    Me.lstGrpSelFlds.FormattingEnabled = true
    resources.ApplyResources(Me.lstGrpSelFlds, "lstGrpSelFlds")
    Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
    '
    'TabPage1
    '
    Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
    Me.TabPage1.Controls.Add(Me.Chk_LstSelFldSelAll)
    Me.TabPage1.Controls.Add(Me.Label2)
    Me.TabPage1.Controls.Add(Me.Lst_SelInputFld)
    resources.ApplyResources(Me.TabPage1, "TabPage1")
    Me.TabPage1.Name = "TabPage1"
    '
    'Chk_LstSelFldSelAll
    '
    resources.ApplyResources(Me.Chk_LstSelFldSelAll, "Chk_LstSelFldSelAll")
    Me.Chk_LstSelFldSelAll.Name = "Chk_LstSelFldSelAll"
    Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = true
    '
    'Label2
    '
    resources.ApplyResources(Me.Label2, "Label2")
    Me.Label2.Name = "Label2"
    '
    'Lst_SelInputFld
    '
    Me.Lst_SelInputFld.CheckOnClick = true
    Me.Lst_SelInputFld.FormattingEnabled = true
    resources.ApplyResources(Me.Lst_SelInputFld, "Lst_SelInputFld")
    Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
    '
    'ConditionRange
    '
    resources.ApplyResources(Me.ConditionRange, "ConditionRange")
    Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
    Me.ConditionRange.Controls.Add(Me.GrpBoxConditionRangeDummy)
    Me.ConditionRange.Name = "ConditionRange"
    '
    'GrpBoxConditionRangeDummy
    '
    Me.GrpBoxConditionRangeDummy.Controls.Add(Me.GrpBoxRangeDummy)
    Me.GrpBoxConditionRangeDummy.Controls.Add(Me.GrpBoxConditionDummy)
    Me.GrpBoxConditionRangeDummy.FlatStyle = System.Windows.Forms.FlatStyle.System
    resources.ApplyResources(Me.GrpBoxConditionRangeDummy, "GrpBoxConditionRangeDummy")
    Me.GrpBoxConditionRangeDummy.Name = "GrpBoxConditionRangeDummy"
    Me.GrpBoxConditionRangeDummy.TabStop = false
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
    Me.GrpBoxRangeDummy.TabStop = false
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
    Me.OptRange.UseVisualStyleBackColor = true
    '
    'OptAll
    '
    resources.ApplyResources(Me.OptAll, "OptAll")
    Me.OptAll.Checked = true
    Me.OptAll.Name = "OptAll"
    Me.OptAll.TabStop = true
    Me.OptAll.UseVisualStyleBackColor = true
    '
    'GrpBoxConditionDummy
    '
    Me.GrpBoxConditionDummy.Controls.Add(Me.Label10)
    Me.GrpBoxConditionDummy.Controls.Add(Me.lblEnterQuery)
    Me.GrpBoxConditionDummy.Controls.Add(Me.txtCondition)
    Me.GrpBoxConditionDummy.Controls.Add(Me.CmdFX)
    resources.ApplyResources(Me.GrpBoxConditionDummy, "GrpBoxConditionDummy")
    Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
    Me.GrpBoxConditionDummy.TabStop = false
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
    Me.CmdFX.UseVisualStyleBackColor = true
    '
    'buttonOK
    '
    resources.ApplyResources(Me.buttonOK, "buttonOK")
    Me.buttonOK.Name = "buttonOK"
    Me.buttonOK.UseVisualStyleBackColor = true
    '
    'buttonHelp
    '
    resources.ApplyResources(Me.buttonHelp, "buttonHelp")
    Me.buttonHelp.Name = "buttonHelp"
    Me.buttonHelp.UseVisualStyleBackColor = true
    '
    'buttonCancel
    '
    Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    resources.ApplyResources(Me.buttonCancel, "buttonCancel")
    Me.buttonCancel.Name = "buttonCancel"
    Me.buttonCancel.UseVisualStyleBackColor = true
    '
    'Grp_ResultOption
    '
    Me.Grp_ResultOption.Controls.Add(Me.Rb_ExcelSheet)
    Me.Grp_ResultOption.Controls.Add(Me.Rb_ResultForm)
    resources.ApplyResources(Me.Grp_ResultOption, "Grp_ResultOption")
    Me.Grp_ResultOption.Name = "Grp_ResultOption"
    Me.Grp_ResultOption.TabStop = false
    '
    'Rb_ExcelSheet
    '
    resources.ApplyResources(Me.Rb_ExcelSheet, "Rb_ExcelSheet")
    Me.Rb_ExcelSheet.Name = "Rb_ExcelSheet"
    Me.Rb_ExcelSheet.UseVisualStyleBackColor = true
    '
    'Rb_ResultForm
    '
    resources.ApplyResources(Me.Rb_ResultForm, "Rb_ResultForm")
    Me.Rb_ResultForm.Checked = true
    Me.Rb_ResultForm.Name = "Rb_ResultForm"
    Me.Rb_ResultForm.TabStop = true
    Me.Rb_ResultForm.UseVisualStyleBackColor = true
    '
    'Btn_QuickTip
    '
    resources.ApplyResources(Me.Btn_QuickTip, "Btn_QuickTip")
    Me.Btn_QuickTip.Name = "Btn_QuickTip"
    Me.Btn_QuickTip.UseVisualStyleBackColor = true
    '
    'Chk_MVF
    '
    resources.ApplyResources(Me.Chk_MVF, "Chk_MVF")
    Me.Chk_MVF.Name = "Chk_MVF"
    Me.Chk_MVF.UseVisualStyleBackColor = true
    '
    'FrmAnalysisTotal
    '
    Me.AcceptButton = Me.buttonOK
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.CancelButton = Me.buttonCancel
    Me.Controls.Add(Me.Btn_QuickTip)
    Me.Controls.Add(Me.Grp_ResultOption)
    Me.Controls.Add(Me.tabAnalysisTotal)
    Me.Controls.Add(Me.buttonOK)
    Me.Controls.Add(Me.buttonHelp)
    Me.Controls.Add(Me.buttonCancel)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = false
    Me.MinimizeBox = false
    Me.Name = "FrmAnalysisTotal"
    Me.tabAnalysisTotal.ResumeLayout(false)
    Me.Total.ResumeLayout(false)
    Me.Total.PerformLayout
    Me.Group.ResumeLayout(false)
    Me.Group.PerformLayout
    Me.TabPage1.ResumeLayout(false)
    Me.TabPage1.PerformLayout
    Me.ConditionRange.ResumeLayout(false)
    Me.GrpBoxConditionRangeDummy.ResumeLayout(false)
    Me.GrpBoxRangeDummy.ResumeLayout(false)
    Me.GrpBoxRangeDummy.PerformLayout
    CType(Me.txtTo,System.ComponentModel.ISupportInitialize).EndInit
    CType(Me.txtFrom,System.ComponentModel.ISupportInitialize).EndInit
    Me.GrpBoxConditionDummy.ResumeLayout(false)
    Me.GrpBoxConditionDummy.PerformLayout
    Me.Grp_ResultOption.ResumeLayout(false)
    Me.Grp_ResultOption.PerformLayout
    Me.ResumeLayout(false)

End Sub
  Friend WithEvents tabAnalysisTotal As System.Windows.Forms.CustomTabControl
  Friend WithEvents Total As System.Windows.Forms.TabPage
  Friend WithEvents Group As System.Windows.Forms.TabPage
  Friend WithEvents ConditionRange As System.Windows.Forms.TabPage
  Friend WithEvents GrpBoxConditionRangeDummy As System.Windows.Forms.GroupBox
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
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents lstGrpSelFlds As System.Windows.Forms.CheckedListBox
  Friend WithEvents ChkSelectAll As System.Windows.Forms.CheckBox
  Friend WithEvents lstSelFlds As System.Windows.Forms.CheckedListBox
  Friend WithEvents labelSelectedFields As System.Windows.Forms.Label

  Friend WithEvents TabPage1 As TabPage
  Friend WithEvents Chk_LstSelFldSelAll As CheckBox
  Friend WithEvents Label2 As Label
  Friend WithEvents Lst_SelInputFld As CheckedListBox
  Friend WithEvents Grp_ResultOption As GroupBox
  Friend WithEvents Rb_ExcelSheet As RadioButton
  Friend WithEvents Rb_ResultForm As RadioButton
  Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
  Friend WithEvents Label10 As Label
  Friend WithEvents Btn_QuickTip As Button
  Friend WithEvents Chk_MVF As CheckBox
End Class
