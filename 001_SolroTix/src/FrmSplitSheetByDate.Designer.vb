<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSplitSheetByDate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSplitSheetByDate))
        Me.CboSplitBy = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.RadioWeek = New System.Windows.Forms.RadioButton()
        Me.RadioDayOfWeek = New System.Windows.Forms.RadioButton()
        Me.RadioDay = New System.Windows.Forms.RadioButton()
        Me.RadioMonth = New System.Windows.Forms.RadioButton()
        Me.RadioYear = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GrpBoxConditionDummy = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblEnterQuery = New System.Windows.Forms.Label()
        Me.txtCondition = New System.Windows.Forms.TextBox()
        Me.CmdFX = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Grb_SelectLocation = New System.Windows.Forms.GroupBox()
        Me.Btn_SelectPath = New System.Windows.Forms.Button()
        Me.Txt_ExistingLocation = New System.Windows.Forms.TextBox()
        Me.Rb_ExistingWorkbook = New System.Windows.Forms.RadioButton()
        Me.Rb_NewWorkbook = New System.Windows.Forms.RadioButton()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GrpBoxConditionDummy.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grb_SelectLocation.SuspendLayout()
        Me.SuspendLayout()
        '
        'CboSplitBy
        '
        Me.CboSplitBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboSplitBy.FormattingEnabled = True
        Me.CboSplitBy.Location = New System.Drawing.Point(131, 28)
        Me.CboSplitBy.Name = "CboSplitBy"
        Me.CboSplitBy.Size = New System.Drawing.Size(180, 21)
        Me.CboSplitBy.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.GrpBoxConditionDummy)
        Me.GroupBox1.Controls.Add(Me.CboSplitBy)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(2, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(419, 207)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Sheet By Date"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioWeek)
        Me.GroupBox2.Controls.Add(Me.RadioDayOfWeek)
        Me.GroupBox2.Controls.Add(Me.RadioDay)
        Me.GroupBox2.Controls.Add(Me.RadioMonth)
        Me.GroupBox2.Controls.Add(Me.RadioYear)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 66)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(386, 52)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Split Options"
        '
        'RadioWeek
        '
        Me.RadioWeek.AutoSize = True
        Me.RadioWeek.Location = New System.Drawing.Point(301, 20)
        Me.RadioWeek.Name = "RadioWeek"
        Me.RadioWeek.Size = New System.Drawing.Size(69, 17)
        Me.RadioWeek.TabIndex = 4
        Me.RadioWeek.Text = "By Week"
        Me.RadioWeek.UseVisualStyleBackColor = True
        '
        'RadioDayOfWeek
        '
        Me.RadioDayOfWeek.AutoSize = True
        Me.RadioDayOfWeek.Location = New System.Drawing.Point(201, 20)
        Me.RadioDayOfWeek.Name = "RadioDayOfWeek"
        Me.RadioDayOfWeek.Size = New System.Drawing.Size(90, 17)
        Me.RadioDayOfWeek.TabIndex = 3
        Me.RadioDayOfWeek.Text = "Day Of Week"
        Me.RadioDayOfWeek.UseVisualStyleBackColor = True
        '
        'RadioDay
        '
        Me.RadioDay.AutoSize = True
        Me.RadioDay.Location = New System.Drawing.Point(137, 20)
        Me.RadioDay.Name = "RadioDay"
        Me.RadioDay.Size = New System.Drawing.Size(44, 17)
        Me.RadioDay.TabIndex = 2
        Me.RadioDay.Text = "Day"
        Me.RadioDay.UseVisualStyleBackColor = True
        '
        'RadioMonth
        '
        Me.RadioMonth.AutoSize = True
        Me.RadioMonth.Location = New System.Drawing.Point(65, 20)
        Me.RadioMonth.Name = "RadioMonth"
        Me.RadioMonth.Size = New System.Drawing.Size(55, 17)
        Me.RadioMonth.TabIndex = 1
        Me.RadioMonth.Text = "Month"
        Me.RadioMonth.UseVisualStyleBackColor = True
        '
        'RadioYear
        '
        Me.RadioYear.AutoSize = True
        Me.RadioYear.Checked = True
        Me.RadioYear.Location = New System.Drawing.Point(9, 20)
        Me.RadioYear.Name = "RadioYear"
        Me.RadioYear.Size = New System.Drawing.Size(47, 17)
        Me.RadioYear.TabIndex = 0
        Me.RadioYear.TabStop = True
        Me.RadioYear.Text = "Year"
        Me.RadioYear.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(31, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Select Date Field :"
        '
        'GrpBoxConditionDummy
        '
        Me.GrpBoxConditionDummy.Controls.Add(Me.Label10)
        Me.GrpBoxConditionDummy.Controls.Add(Me.lblEnterQuery)
        Me.GrpBoxConditionDummy.Controls.Add(Me.txtCondition)
        Me.GrpBoxConditionDummy.Controls.Add(Me.CmdFX)
        Me.GrpBoxConditionDummy.Location = New System.Drawing.Point(10, 126)
        Me.GrpBoxConditionDummy.Name = "GrpBoxConditionDummy"
        Me.GrpBoxConditionDummy.Size = New System.Drawing.Size(386, 75)
        Me.GrpBoxConditionDummy.TabIndex = 9
        Me.GrpBoxConditionDummy.TabStop = False
        Me.GrpBoxConditionDummy.Text = "Condition"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(8, 54)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(119, 13)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "(CLICK THIS BUTTON)"
        '
        'lblEnterQuery
        '
        Me.lblEnterQuery.AutoSize = True
        Me.lblEnterQuery.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEnterQuery.Location = New System.Drawing.Point(247, 53)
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
        'btnHelp
        '
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnHelp.ForeColor = System.Drawing.Color.Black
        Me.btnHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnHelp.Location = New System.Drawing.Point(5, 325)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(73, 22)
        Me.btnHelp.TabIndex = 8
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Btn_Cancel.ForeColor = System.Drawing.Color.Black
        Me.Btn_Cancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Cancel.Location = New System.Drawing.Point(341, 325)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(73, 22)
        Me.Btn_Cancel.TabIndex = 7
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Btn_OK.ForeColor = System.Drawing.Color.Black
        Me.Btn_OK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_OK.Location = New System.Drawing.Point(262, 325)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(73, 22)
        Me.Btn_OK.TabIndex = 6
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'ProgressBar1
        '
        Me.ProgressBar1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ProgressBar1.Location = New System.Drawing.Point(6, 297)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(406, 23)
        Me.ProgressBar1.TabIndex = 9
        '
        'Timer1
        '
        '
        'Grb_SelectLocation
        '
        Me.Grb_SelectLocation.Controls.Add(Me.Btn_SelectPath)
        Me.Grb_SelectLocation.Controls.Add(Me.Txt_ExistingLocation)
        Me.Grb_SelectLocation.Controls.Add(Me.Rb_ExistingWorkbook)
        Me.Grb_SelectLocation.Controls.Add(Me.Rb_NewWorkbook)
        Me.Grb_SelectLocation.Location = New System.Drawing.Point(2, 219)
        Me.Grb_SelectLocation.Name = "Grb_SelectLocation"
        Me.Grb_SelectLocation.Size = New System.Drawing.Size(419, 72)
        Me.Grb_SelectLocation.TabIndex = 25
        Me.Grb_SelectLocation.TabStop = False
        '
        'Btn_SelectPath
        '
        Me.Btn_SelectPath.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_SelectPath.Location = New System.Drawing.Point(328, 39)
        Me.Btn_SelectPath.Name = "Btn_SelectPath"
        Me.Btn_SelectPath.Size = New System.Drawing.Size(71, 21)
        Me.Btn_SelectPath.TabIndex = 25
        Me.Btn_SelectPath.Text = "Select path"
        Me.Btn_SelectPath.UseVisualStyleBackColor = True
        Me.Btn_SelectPath.Visible = False
        '
        'Txt_ExistingLocation
        '
        Me.Txt_ExistingLocation.Location = New System.Drawing.Point(47, 39)
        Me.Txt_ExistingLocation.Name = "Txt_ExistingLocation"
        Me.Txt_ExistingLocation.Size = New System.Drawing.Size(275, 20)
        Me.Txt_ExistingLocation.TabIndex = 24
        Me.Txt_ExistingLocation.Visible = False
        '
        'Rb_ExistingWorkbook
        '
        Me.Rb_ExistingWorkbook.AutoSize = True
        Me.Rb_ExistingWorkbook.Checked = True
        Me.Rb_ExistingWorkbook.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_ExistingWorkbook.Location = New System.Drawing.Point(21, 13)
        Me.Rb_ExistingWorkbook.Name = "Rb_ExistingWorkbook"
        Me.Rb_ExistingWorkbook.Size = New System.Drawing.Size(103, 17)
        Me.Rb_ExistingWorkbook.TabIndex = 8
        Me.Rb_ExistingWorkbook.TabStop = True
        Me.Rb_ExistingWorkbook.Text = "Default Location"
        Me.Rb_ExistingWorkbook.UseVisualStyleBackColor = True
        '
        'Rb_NewWorkbook
        '
        Me.Rb_NewWorkbook.AutoSize = True
        Me.Rb_NewWorkbook.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Rb_NewWorkbook.Location = New System.Drawing.Point(158, 13)
        Me.Rb_NewWorkbook.Name = "Rb_NewWorkbook"
        Me.Rb_NewWorkbook.Size = New System.Drawing.Size(91, 17)
        Me.Rb_NewWorkbook.TabIndex = 9
        Me.Rb_NewWorkbook.Text = "User Location"
        Me.Rb_NewWorkbook.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(84, 324)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 26
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'FrmSplitSheetByDate
        '
        Me.AcceptButton = Me.Btn_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Btn_Cancel
        Me.ClientSize = New System.Drawing.Size(422, 350)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Grb_SelectLocation)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSplitSheetByDate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Split Sheet By Date"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GrpBoxConditionDummy.ResumeLayout(False)
        Me.GrpBoxConditionDummy.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grb_SelectLocation.ResumeLayout(False)
        Me.Grb_SelectLocation.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CboSplitBy As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GrpBoxConditionDummy As System.Windows.Forms.GroupBox
    Friend WithEvents lblEnterQuery As System.Windows.Forms.Label
    Friend WithEvents txtCondition As System.Windows.Forms.TextBox
    Friend WithEvents CmdFX As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioWeek As System.Windows.Forms.RadioButton
    Friend WithEvents RadioDayOfWeek As System.Windows.Forms.RadioButton
    Friend WithEvents RadioDay As System.Windows.Forms.RadioButton
    Friend WithEvents RadioMonth As System.Windows.Forms.RadioButton
    Friend WithEvents RadioYear As System.Windows.Forms.RadioButton
    Friend WithEvents Grb_SelectLocation As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_SelectPath As Button
    Friend WithEvents Txt_ExistingLocation As TextBox
    Friend WithEvents Rb_ExistingWorkbook As RadioButton
    Friend WithEvents Rb_NewWorkbook As RadioButton
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents Label10 As Label
    Friend WithEvents Btn_QuickTip As Button
End Class
