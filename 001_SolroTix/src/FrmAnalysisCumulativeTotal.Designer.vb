<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAnalysisCumulativeTotal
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAnalysisCumulativeTotal))
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.txtTo = New System.Windows.Forms.NumericUpDown()
        Me.GrpBoxConditionRange = New System.Windows.Forms.GroupBox()
        Me.GrpBoxRangeDummy = New System.Windows.Forms.GroupBox()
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
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.ConditionRange = New System.Windows.Forms.TabPage()
        Me.txtResultFieldName = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboAnalysisCumulativeTotal = New System.Windows.Forms.ComboBox()
        Me.GrpAnalysisCumulativeTotal = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Rb_RunnningTotal = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.CumulativeTotal = New System.Windows.Forms.TabPage()
        Me.Chk_GrowthFactor = New System.Windows.Forms.CheckBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Chk_LstSelFldSelAll = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.Grp_ResultOption = New System.Windows.Forms.GroupBox()
        Me.Rb_ExcelSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_ResultForm = New System.Windows.Forms.RadioButton()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GrpBoxSetSortingOrder = New System.Windows.Forms.GroupBox()
        Me.btnIndex = New System.Windows.Forms.Button()
        Me.cboSortingOrder = New System.Windows.Forms.ComboBox()
        Me.Rb_SubTotal = New System.Windows.Forms.RadioButton()
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionRange.SuspendLayout()
        Me.GrpBoxRangeDummy.SuspendLayout()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpBoxConditionDummy.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GrpAnalysisCumulativeTotal.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.CumulativeTotal.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Grp_ResultOption.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GrpBoxSetSortingOrder.SuspendLayout()
        Me.SuspendLayout()
        '
        'buttonOK
        '
        resources.ApplyResources(Me.buttonOK, "buttonOK")
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'txtTo
        '
        Me.txtTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.txtTo, "txtTo")
        Me.txtTo.Name = "txtTo"
        '
        'GrpBoxConditionRange
        '
        Me.GrpBoxConditionRange.Controls.Add(Me.GrpBoxRangeDummy)
        Me.GrpBoxConditionRange.Controls.Add(Me.GrpBoxConditionDummy)
        resources.ApplyResources(Me.GrpBoxConditionRange, "GrpBoxConditionRange")
        Me.GrpBoxConditionRange.Name = "GrpBoxConditionRange"
        Me.GrpBoxConditionRange.TabStop = False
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
        'buttonHelp
        '
        resources.ApplyResources(Me.buttonHelp, "buttonHelp")
        Me.buttonHelp.Name = "buttonHelp"
        Me.buttonHelp.UseVisualStyleBackColor = True
        '
        'ConditionRange
        '
        resources.ApplyResources(Me.ConditionRange, "ConditionRange")
        Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
        Me.ConditionRange.Controls.Add(Me.GrpBoxConditionRange)
        Me.ConditionRange.Name = "ConditionRange"
        '
        'txtResultFieldName
        '
        Me.txtResultFieldName.BackColor = System.Drawing.SystemColors.ScrollBar
        resources.ApplyResources(Me.txtResultFieldName, "txtResultFieldName")
        Me.txtResultFieldName.Name = "txtResultFieldName"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtResultFieldName)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'cboAnalysisCumulativeTotal
        '
        Me.cboAnalysisCumulativeTotal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAnalysisCumulativeTotal.FormattingEnabled = True
        resources.ApplyResources(Me.cboAnalysisCumulativeTotal, "cboAnalysisCumulativeTotal")
        Me.cboAnalysisCumulativeTotal.Name = "cboAnalysisCumulativeTotal"
        '
        'GrpAnalysisCumulativeTotal
        '
        Me.GrpAnalysisCumulativeTotal.Controls.Add(Me.Label6)
        Me.GrpAnalysisCumulativeTotal.Controls.Add(Me.Label5)
        Me.GrpAnalysisCumulativeTotal.Controls.Add(Me.Rb_RunnningTotal)
        Me.GrpAnalysisCumulativeTotal.Controls.Add(Me.Label3)
        Me.GrpAnalysisCumulativeTotal.Controls.Add(Me.Label1)
        Me.GrpAnalysisCumulativeTotal.Controls.Add(Me.cboAnalysisCumulativeTotal)
        Me.GrpAnalysisCumulativeTotal.Controls.Add(Me.GroupBox1)
        resources.ApplyResources(Me.GrpAnalysisCumulativeTotal, "GrpAnalysisCumulativeTotal")
        Me.GrpAnalysisCumulativeTotal.Name = "GrpAnalysisCumulativeTotal"
        Me.GrpAnalysisCumulativeTotal.TabStop = False
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Name = "Label5"
        '
        'Rb_RunnningTotal
        '
        resources.ApplyResources(Me.Rb_RunnningTotal, "Rb_RunnningTotal")
        Me.Rb_RunnningTotal.Checked = True
        Me.Rb_RunnningTotal.Name = "Rb_RunnningTotal"
        Me.Rb_RunnningTotal.TabStop = True
        Me.Rb_RunnningTotal.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.CumulativeTotal)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.ConditionRange)
        Me.TabControl1.DisplayStyle = System.Windows.Forms.TabStyle.Dotnet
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
        Me.TabControl1.DisplayStyleProvider.Radius = 20
        Me.TabControl1.DisplayStyleProvider.ShowTabCloser = False
        Me.TabControl1.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.TabControl1.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.TabControl1.HotTrack = True
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'CumulativeTotal
        '
        resources.ApplyResources(Me.CumulativeTotal, "CumulativeTotal")
        Me.CumulativeTotal.BackColor = System.Drawing.SystemColors.Control
        Me.CumulativeTotal.Controls.Add(Me.Chk_GrowthFactor)
        Me.CumulativeTotal.Controls.Add(Me.GrpAnalysisCumulativeTotal)
        Me.CumulativeTotal.Name = "CumulativeTotal"
        '
        'Chk_GrowthFactor
        '
        resources.ApplyResources(Me.Chk_GrowthFactor, "Chk_GrowthFactor")
        Me.Chk_GrowthFactor.Name = "Chk_GrowthFactor"
        Me.Chk_GrowthFactor.UseVisualStyleBackColor = True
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
        Me.Chk_LstSelFldSelAll.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.CheckOnClick = True
        Me.Lst_SelInputFld.FormattingEnabled = True
        resources.ApplyResources(Me.Lst_SelInputFld, "Lst_SelInputFld")
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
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
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Rb_SubTotal)
        Me.TabPage2.Controls.Add(Me.GrpBoxSetSortingOrder)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        '
        'GrpBoxSetSortingOrder
        '
        Me.GrpBoxSetSortingOrder.Controls.Add(Me.btnIndex)
        Me.GrpBoxSetSortingOrder.Controls.Add(Me.cboSortingOrder)
        resources.ApplyResources(Me.GrpBoxSetSortingOrder, "GrpBoxSetSortingOrder")
        Me.GrpBoxSetSortingOrder.Name = "GrpBoxSetSortingOrder"
        Me.GrpBoxSetSortingOrder.TabStop = False
        '
        'btnIndex
        '
        resources.ApplyResources(Me.btnIndex, "btnIndex")
        Me.btnIndex.Name = "btnIndex"
        Me.btnIndex.UseVisualStyleBackColor = True
        '
        'cboSortingOrder
        '
        Me.cboSortingOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSortingOrder.FormattingEnabled = True
        resources.ApplyResources(Me.cboSortingOrder, "cboSortingOrder")
        Me.cboSortingOrder.Name = "cboSortingOrder"
        '
        'Rb_SubTotal
        '
        resources.ApplyResources(Me.Rb_SubTotal, "Rb_SubTotal")
        Me.Rb_SubTotal.Name = "Rb_SubTotal"
        Me.Rb_SubTotal.TabStop = True
        Me.Rb_SubTotal.UseVisualStyleBackColor = True
        '
        'FrmAnalysisCumulativeTotal
        '
        Me.AcceptButton = Me.buttonOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.buttonCancel
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Grp_ResultOption)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.buttonHelp)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAnalysisCumulativeTotal"
        CType(Me.txtTo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionRange.ResumeLayout(False)
        Me.GrpBoxRangeDummy.ResumeLayout(False)
        Me.GrpBoxRangeDummy.PerformLayout()
        CType(Me.txtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        Me.ConditionRange.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GrpAnalysisCumulativeTotal.ResumeLayout(False)
        Me.GrpAnalysisCumulativeTotal.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.CumulativeTotal.ResumeLayout(False)
        Me.CumulativeTotal.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.Grp_ResultOption.ResumeLayout(False)
        Me.Grp_ResultOption.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GrpBoxSetSortingOrder.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents txtTo As System.Windows.Forms.NumericUpDown
    Friend WithEvents GrpBoxConditionRange As System.Windows.Forms.GroupBox
    Friend WithEvents GrpBoxRangeDummy As System.Windows.Forms.GroupBox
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
    Friend WithEvents buttonHelp As System.Windows.Forms.Button
    Friend WithEvents ConditionRange As System.Windows.Forms.TabPage
    Friend WithEvents txtResultFieldName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboAnalysisCumulativeTotal As System.Windows.Forms.ComboBox
    Friend WithEvents GrpAnalysisCumulativeTotal As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl1 As System.Windows.Forms.CustomTabControl
    Friend WithEvents CumulativeTotal As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Chk_LstSelFldSelAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Lst_SelInputFld As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Rb_RunnningTotal As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_ResultOption As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExcelSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ResultForm As System.Windows.Forms.RadioButton
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Chk_GrowthFactor As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GrpBoxSetSortingOrder As System.Windows.Forms.GroupBox
    Friend WithEvents btnIndex As System.Windows.Forms.Button
    Friend WithEvents cboSortingOrder As System.Windows.Forms.ComboBox
    Friend WithEvents Rb_SubTotal As System.Windows.Forms.RadioButton
End Class
