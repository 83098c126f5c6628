<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_FormattingCharacters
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_FormattingCharacters))
        Me.lb_InputValue = New System.Windows.Forms.Label
        Me.cbo_InputValue = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Chk_FindLength = New System.Windows.Forms.CheckBox
        Me.lb_Result = New System.Windows.Forms.Label
        Me.Chk_Identify_Exceptions = New System.Windows.Forms.CheckBox
        Me.btn_Help = New System.Windows.Forms.Button
        Me.btn_OK = New System.Windows.Forms.Button
        Me.btn_Cancel = New System.Windows.Forms.Button
        Me.lblEnterQuery = New System.Windows.Forms.Label
        Me.txtCondition = New System.Windows.Forms.TextBox
        Me.CmdFX = New System.Windows.Forms.Button
        Me.GrpBoxConditionDummy = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.ConditionRange = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Rb_ResultCondition = New System.Windows.Forms.RadioButton
        Me.Rb_DefaultCondition = New System.Windows.Forms.RadioButton
        Me.TopLast = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.tabDataTopLast = New System.Windows.Forms.CustomTabControl
        Me.Btn_QuickTip = New System.Windows.Forms.Button
        Me.Chlb_SelectFields = New System.Windows.Forms.CheckedListBox
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox
        Me.Cbo_IdentifyExceptions = New System.Windows.Forms.ComboBox
        Me.GroupBox1.SuspendLayout()
        Me.GrpBoxConditionDummy.SuspendLayout()
        Me.ConditionRange.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TopLast.SuspendLayout()
        Me.tabDataTopLast.SuspendLayout()
        Me.SuspendLayout()
        '
        'lb_InputValue
        '
        Me.lb_InputValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_InputValue.AutoSize = True
        Me.lb_InputValue.Location = New System.Drawing.Point(29, 28)
        Me.lb_InputValue.Name = "lb_InputValue"
        Me.lb_InputValue.Size = New System.Drawing.Size(67, 13)
        Me.lb_InputValue.TabIndex = 28
        Me.lb_InputValue.Text = "Input Value :"
        '
        'cbo_InputValue
        '
        Me.cbo_InputValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_InputValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_InputValue.FormattingEnabled = True
        Me.cbo_InputValue.Location = New System.Drawing.Point(19, 98)
        Me.cbo_InputValue.Name = "cbo_InputValue"
        Me.cbo_InputValue.Size = New System.Drawing.Size(74, 21)
        Me.cbo_InputValue.TabIndex = 29
        Me.cbo_InputValue.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_SelectAll)
        Me.GroupBox1.Controls.Add(Me.cbo_InputValue)
        Me.GroupBox1.Controls.Add(Me.Chlb_SelectFields)
        Me.GroupBox1.Controls.Add(Me.lb_InputValue)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(330, 191)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Field :"
        '
        'Chk_FindLength
        '
        Me.Chk_FindLength.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Chk_FindLength.AutoSize = True
        Me.Chk_FindLength.Location = New System.Drawing.Point(8, 211)
        Me.Chk_FindLength.Name = "Chk_FindLength"
        Me.Chk_FindLength.Size = New System.Drawing.Size(114, 17)
        Me.Chk_FindLength.TabIndex = 31
        Me.Chk_FindLength.Text = "Show Field Length"
        Me.Chk_FindLength.UseVisualStyleBackColor = True
        '
        'lb_Result
        '
        Me.lb_Result.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_Result.AutoSize = True
        Me.lb_Result.Location = New System.Drawing.Point(9, 245)
        Me.lb_Result.Name = "lb_Result"
        Me.lb_Result.Size = New System.Drawing.Size(43, 13)
        Me.lb_Result.TabIndex = 32
        Me.lb_Result.Text = "Result: "
        '
        'Chk_Identify_Exceptions
        '
        Me.Chk_Identify_Exceptions.AutoSize = True
        Me.Chk_Identify_Exceptions.Location = New System.Drawing.Point(188, 211)
        Me.Chk_Identify_Exceptions.Name = "Chk_Identify_Exceptions"
        Me.Chk_Identify_Exceptions.Size = New System.Drawing.Size(115, 17)
        Me.Chk_Identify_Exceptions.TabIndex = 33
        Me.Chk_Identify_Exceptions.Text = "Identify Exceptions"
        Me.Chk_Identify_Exceptions.UseVisualStyleBackColor = True
        '
        'btn_Help
        '
        Me.btn_Help.Location = New System.Drawing.Point(7, 323)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.btn_Help.TabIndex = 34
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(213, 323)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.btn_OK.TabIndex = 35
        Me.btn_OK.Text = "Ok"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Location = New System.Drawing.Point(294, 323)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_Cancel.TabIndex = 36
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'lblEnterQuery
        '
        Me.lblEnterQuery.AutoSize = True
        Me.lblEnterQuery.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEnterQuery.Location = New System.Drawing.Point(227, 50)
        Me.lblEnterQuery.Name = "lblEnterQuery"
        Me.lblEnterQuery.Size = New System.Drawing.Size(69, 13)
        Me.lblEnterQuery.TabIndex = 1
        Me.lblEnterQuery.Text = "(Enter Query)"
        '
        'txtCondition
        '
        Me.txtCondition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCondition.Location = New System.Drawing.Point(49, 22)
        Me.txtCondition.Multiline = True
        Me.txtCondition.Name = "txtCondition"
        Me.txtCondition.Size = New System.Drawing.Size(267, 25)
        Me.txtCondition.TabIndex = 1
        '
        'CmdFX
        '
        Me.CmdFX.Image = CType(resources.GetObject("CmdFX.Image"), System.Drawing.Image)
        Me.CmdFX.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CmdFX.Location = New System.Drawing.Point(9, 19)
        Me.CmdFX.Name = "CmdFX"
        Me.CmdFX.Size = New System.Drawing.Size(35, 30)
        Me.CmdFX.TabIndex = 0
        Me.CmdFX.UseVisualStyleBackColor = True
        '
        'GrpBoxConditionDummy
        '
        Me.GrpBoxConditionDummy.Controls.Add(Me.Label10)
        Me.GrpBoxConditionDummy.Controls.Add(Me.lblEnterQuery)
        Me.GrpBoxConditionDummy.Controls.Add(Me.txtCondition)
        Me.GrpBoxConditionDummy.Controls.Add(Me.CmdFX)
        Me.GrpBoxConditionDummy.Location = New System.Drawing.Point(16, 61)
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.Size = New System.Drawing.Size(322, 75)
        Me.GrpBoxConditionDummy.TabIndex = 8
        Me.GrpBoxConditionDummy.TabStop = False
        Me.GrpBoxConditionDummy.Text = "Condition"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(6, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(119, 13)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "(CLICK THIS BUTTON)"
        '
        'ConditionRange
        '
        Me.ConditionRange.AccessibleName = "tabCtrlConditionRange"
        Me.ConditionRange.BackColor = System.Drawing.SystemColors.Control
        Me.ConditionRange.Controls.Add(Me.GroupBox2)
        Me.ConditionRange.Controls.Add(Me.GrpBoxConditionDummy)
        Me.ConditionRange.Location = New System.Drawing.Point(4, 27)
        Me.ConditionRange.Name = "ConditionRange"
        Me.ConditionRange.Padding = New System.Windows.Forms.Padding(3)
        Me.ConditionRange.Size = New System.Drawing.Size(358, 265)
        Me.ConditionRange.TabIndex = 2
        Me.ConditionRange.Text = "Condition"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Rb_ResultCondition)
        Me.GroupBox2.Controls.Add(Me.Rb_DefaultCondition)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 9)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(322, 47)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Condition Options :"
        '
        'Rb_ResultCondition
        '
        Me.Rb_ResultCondition.AutoSize = True
        Me.Rb_ResultCondition.Location = New System.Drawing.Point(176, 20)
        Me.Rb_ResultCondition.Name = "Rb_ResultCondition"
        Me.Rb_ResultCondition.Size = New System.Drawing.Size(86, 17)
        Me.Rb_ResultCondition.TabIndex = 1
        Me.Rb_ResultCondition.TabStop = True
        Me.Rb_ResultCondition.Text = "From Results"
        Me.Rb_ResultCondition.UseVisualStyleBackColor = True
        '
        'Rb_DefaultCondition
        '
        Me.Rb_DefaultCondition.AutoSize = True
        Me.Rb_DefaultCondition.Checked = True
        Me.Rb_DefaultCondition.Location = New System.Drawing.Point(73, 20)
        Me.Rb_DefaultCondition.Name = "Rb_DefaultCondition"
        Me.Rb_DefaultCondition.Size = New System.Drawing.Size(59, 17)
        Me.Rb_DefaultCondition.TabIndex = 0
        Me.Rb_DefaultCondition.TabStop = True
        Me.Rb_DefaultCondition.Text = "Default"
        Me.Rb_DefaultCondition.UseVisualStyleBackColor = True
        '
        'TopLast
        '
        Me.TopLast.AccessibleName = "tabCtrlTopLast"
        Me.TopLast.BackColor = System.Drawing.SystemColors.Control
        Me.TopLast.Controls.Add(Me.Cbo_IdentifyExceptions)
        Me.TopLast.Controls.Add(Me.Label1)
        Me.TopLast.Controls.Add(Me.GroupBox1)
        Me.TopLast.Controls.Add(Me.lb_Result)
        Me.TopLast.Controls.Add(Me.Chk_FindLength)
        Me.TopLast.Controls.Add(Me.Chk_Identify_Exceptions)
        Me.TopLast.Location = New System.Drawing.Point(4, 27)
        Me.TopLast.Name = "TopLast"
        Me.TopLast.Padding = New System.Windows.Forms.Padding(3)
        Me.TopLast.Size = New System.Drawing.Size(358, 284)
        Me.TopLast.TabIndex = 0
        Me.TopLast.Text = "Input"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(160, 233)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(167, 13)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "(Using first cell of column as base)"
        '
        'tabDataTopLast
        '
        Me.tabDataTopLast.Controls.Add(Me.TopLast)
        Me.tabDataTopLast.Controls.Add(Me.ConditionRange)
        Me.tabDataTopLast.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.tabDataTopLast.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabDataTopLast.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabDataTopLast.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabDataTopLast.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabDataTopLast.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabDataTopLast.DisplayStyleProvider.FocusTrack = False
        Me.tabDataTopLast.DisplayStyleProvider.HotTrack = True
        Me.tabDataTopLast.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabDataTopLast.DisplayStyleProvider.Opacity = 1.0!
        Me.tabDataTopLast.DisplayStyleProvider.Overlap = 16
        Me.tabDataTopLast.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabDataTopLast.DisplayStyleProvider.Radius = 16
        Me.tabDataTopLast.DisplayStyleProvider.ShowTabCloser = False
        Me.tabDataTopLast.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabDataTopLast.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabDataTopLast.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabDataTopLast.HotTrack = True
        Me.tabDataTopLast.Location = New System.Drawing.Point(5, 2)
        Me.tabDataTopLast.Name = "tabDataTopLast"
        Me.tabDataTopLast.SelectedIndex = 0
        Me.tabDataTopLast.Size = New System.Drawing.Size(366, 315)
        Me.tabDataTopLast.TabIndex = 37
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(88, 323)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 38
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Chlb_SelectFields
        '
        Me.Chlb_SelectFields.CheckOnClick = True
        Me.Chlb_SelectFields.FormattingEnabled = True
        Me.Chlb_SelectFields.Location = New System.Drawing.Point(108, 25)
        Me.Chlb_SelectFields.Name = "Chlb_SelectFields"
        Me.Chlb_SelectFields.Size = New System.Drawing.Size(201, 139)
        Me.Chlb_SelectFields.TabIndex = 29
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(108, 168)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 30
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Cbo_IdentifyExceptions
        '
        Me.Cbo_IdentifyExceptions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_IdentifyExceptions.Enabled = False
        Me.Cbo_IdentifyExceptions.FormattingEnabled = True
        Me.Cbo_IdentifyExceptions.Location = New System.Drawing.Point(159, 254)
        Me.Cbo_IdentifyExceptions.Name = "Cbo_IdentifyExceptions"
        Me.Cbo_IdentifyExceptions.Size = New System.Drawing.Size(175, 21)
        Me.Cbo_IdentifyExceptions.TabIndex = 35
        '
        'Frm_FormattingCharacters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(374, 351)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.tabDataTopLast)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.btn_Help)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_FormattingCharacters"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Format"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        Me.ConditionRange.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TopLast.ResumeLayout(False)
        Me.TopLast.PerformLayout()
        Me.tabDataTopLast.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lb_InputValue As System.Windows.Forms.Label
    Friend WithEvents cbo_InputValue As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_FindLength As System.Windows.Forms.CheckBox
    Friend WithEvents lb_Result As System.Windows.Forms.Label
    Friend WithEvents Chk_Identify_Exceptions As System.Windows.Forms.CheckBox
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents lblEnterQuery As System.Windows.Forms.Label
    Friend WithEvents txtCondition As System.Windows.Forms.TextBox
    Friend WithEvents CmdFX As System.Windows.Forms.Button
    Friend WithEvents GrpBoxConditionDummy As System.Windows.Forms.GroupBox
    Friend WithEvents ConditionRange As System.Windows.Forms.TabPage
    Friend WithEvents TopLast As System.Windows.Forms.TabPage
    Friend WithEvents tabDataTopLast As System.Windows.Forms.CustomTabControl
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ResultCondition As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_DefaultCondition As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chlb_SelectFields As System.Windows.Forms.CheckedListBox
    Friend WithEvents Cbo_IdentifyExceptions As System.Windows.Forms.ComboBox
End Class
