<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_TrendAnalysis_New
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_TrendAnalysis_New))
        Me.tabCtrlTime = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btn_ok = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.grpInput = New System.Windows.Forms.GroupBox()
        Me.chk_Growth = New System.Windows.Forms.CheckBox()
        Me.chk_Forecast = New System.Windows.Forms.CheckBox()
        Me.txt_ForcastPeriod = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cb_TrendField = New System.Windows.Forms.ComboBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.tabCtrlTime.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpInput.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabCtrlTime
        '
        Me.tabCtrlTime.Controls.Add(Me.Input)
        Me.tabCtrlTime.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        '
        '
        '
        Me.tabCtrlTime.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlTime.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlTime.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabCtrlTime.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tabCtrlTime.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tabCtrlTime.DisplayStyleProvider.FocusTrack = False
        Me.tabCtrlTime.DisplayStyleProvider.HotTrack = True
        Me.tabCtrlTime.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tabCtrlTime.DisplayStyleProvider.Opacity = 1.0!
        Me.tabCtrlTime.DisplayStyleProvider.Overlap = 16
        Me.tabCtrlTime.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tabCtrlTime.DisplayStyleProvider.Radius = 16
        Me.tabCtrlTime.DisplayStyleProvider.ShowTabCloser = False
        Me.tabCtrlTime.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tabCtrlTime.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tabCtrlTime.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabCtrlTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabCtrlTime.HotTrack = True
        Me.tabCtrlTime.Location = New System.Drawing.Point(0, 0)
        Me.tabCtrlTime.Name = "tabCtrlTime"
        Me.tabCtrlTime.SelectedIndex = 0
        Me.tabCtrlTime.Size = New System.Drawing.Size(395, 269)
        Me.tabCtrlTime.TabIndex = 3
        '
        'Input
        '
        Me.Input.AccessibleName = "tabCtrlInput"
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.GroupBox1)
        Me.Input.Controls.Add(Me.grpInput)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Padding = New System.Windows.Forms.Padding(3)
        Me.Input.Size = New System.Drawing.Size(387, 238)
        Me.Input.TabIndex = 0
        Me.Input.Text = "Input"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Btn_QuickTip)
        Me.GroupBox1.Controls.Add(Me.btn_ok)
        Me.GroupBox1.Controls.Add(Me.btn_Cancel)
        Me.GroupBox1.Controls.Add(Me.cmdHelp)
        Me.GroupBox1.Controls.Add(Me.cmdCancel)
        Me.GroupBox1.Controls.Add(Me.cmdOK)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(3, 185)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(381, 50)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'btn_ok
        '
        Me.btn_ok.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btn_ok.Location = New System.Drawing.Point(217, 10)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(74, 30)
        Me.btn_ok.TabIndex = 8
        Me.btn_ok.Text = "&Ok"
        Me.btn_ok.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btn_Cancel.Location = New System.Drawing.Point(297, 10)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(74, 30)
        Me.btn_Cancel.TabIndex = 7
        Me.btn_Cancel.Text = "&Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        Me.cmdHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdHelp.Location = New System.Drawing.Point(3, 10)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(74, 30)
        Me.cmdHelp.TabIndex = 4
        Me.cmdHelp.Text = "&Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(3, 10)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(74, 30)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdOK.Location = New System.Drawing.Point(3, 10)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(74, 30)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "O&K"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'grpInput
        '
        Me.grpInput.Controls.Add(Me.chk_Growth)
        Me.grpInput.Controls.Add(Me.chk_Forecast)
        Me.grpInput.Controls.Add(Me.txt_ForcastPeriod)
        Me.grpInput.Controls.Add(Me.Label2)
        Me.grpInput.Controls.Add(Me.cb_TrendField)
        Me.grpInput.Location = New System.Drawing.Point(6, 6)
        Me.grpInput.Name = "grpInput"
        Me.grpInput.Size = New System.Drawing.Size(379, 229)
        Me.grpInput.TabIndex = 0
        Me.grpInput.TabStop = False
        Me.grpInput.Text = "Select Time Field"
        '
        'chk_Growth
        '
        Me.chk_Growth.AutoSize = True
        Me.chk_Growth.Location = New System.Drawing.Point(100, 82)
        Me.chk_Growth.Name = "chk_Growth"
        Me.chk_Growth.Size = New System.Drawing.Size(60, 17)
        Me.chk_Growth.TabIndex = 14
        Me.chk_Growth.Text = "Growth"
        Me.chk_Growth.UseVisualStyleBackColor = True
        '
        'chk_Forecast
        '
        Me.chk_Forecast.AutoSize = True
        Me.chk_Forecast.Location = New System.Drawing.Point(214, 82)
        Me.chk_Forecast.Name = "chk_Forecast"
        Me.chk_Forecast.Size = New System.Drawing.Size(127, 17)
        Me.chk_Forecast.TabIndex = 13
        Me.chk_Forecast.Text = "Forecast (time period)"
        Me.chk_Forecast.UseVisualStyleBackColor = True
        '
        'txt_ForcastPeriod
        '
        Me.txt_ForcastPeriod.Enabled = False
        Me.txt_ForcastPeriod.Location = New System.Drawing.Point(241, 114)
        Me.txt_ForcastPeriod.Name = "txt_ForcastPeriod"
        Me.txt_ForcastPeriod.Size = New System.Drawing.Size(100, 20)
        Me.txt_ForcastPeriod.TabIndex = 12
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(23, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Trend Values"
        '
        'cb_TrendField
        '
        Me.cb_TrendField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_TrendField.FormattingEnabled = True
        Me.cb_TrendField.Location = New System.Drawing.Point(157, 40)
        Me.cb_TrendField.Name = "cb_TrendField"
        Me.cb_TrendField.Size = New System.Drawing.Size(214, 21)
        Me.cb_TrendField.TabIndex = 2
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(83, 10)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 30)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_TrendAnalysis_New
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(395, 269)
        Me.Controls.Add(Me.tabCtrlTime)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_TrendAnalysis_New"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Trend Analysis"
        Me.tabCtrlTime.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.grpInput.ResumeLayout(False)
        Me.grpInput.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tabCtrlTime As System.Windows.Forms.CustomTabControl
    Friend WithEvents Input As TabPage
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents btn_ok As Button
    Friend WithEvents btn_Cancel As Button
    Friend WithEvents cmdHelp As Button
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdOK As Button
    Friend WithEvents grpInput As GroupBox
    Friend WithEvents txt_ForcastPeriod As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents cb_TrendField As ComboBox
    Friend WithEvents chk_Forecast As CheckBox
    Friend WithEvents chk_Growth As CheckBox
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents Btn_QuickTip As Button
End Class
