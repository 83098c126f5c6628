<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SplitSegment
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_SplitSegment))
        Me.lb_InputValue = New System.Windows.Forms.Label()
        Me.lb_SplitValue = New System.Windows.Forms.Label()
        Me.lb_SegmentValue = New System.Windows.Forms.Label()
        Me.cbo_InputValue = New System.Windows.Forms.ComboBox()
        Me.grp_SplitValue = New System.Windows.Forms.GroupBox()
        Me.cbo_SplitValue = New System.Windows.Forms.ComboBox()
        Me.tb_SplitValue = New System.Windows.Forms.TextBox()
        Me.tb_SegmentValue = New System.Windows.Forms.TextBox()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.lb_Result = New System.Windows.Forms.Label()
        Me.Lbl_Note = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.grp_SplitValue.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lb_InputValue
        '
        Me.lb_InputValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_InputValue.AutoSize = True
        Me.lb_InputValue.Location = New System.Drawing.Point(10, 27)
        Me.lb_InputValue.Name = "lb_InputValue"
        Me.lb_InputValue.Size = New System.Drawing.Size(61, 13)
        Me.lb_InputValue.TabIndex = 82
        Me.lb_InputValue.Text = "Input Value"
        '
        'lb_SplitValue
        '
        Me.lb_SplitValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_SplitValue.AutoSize = True
        Me.lb_SplitValue.Location = New System.Drawing.Point(10, 72)
        Me.lb_SplitValue.Name = "lb_SplitValue"
        Me.lb_SplitValue.Size = New System.Drawing.Size(57, 13)
        Me.lb_SplitValue.TabIndex = 83
        Me.lb_SplitValue.Text = "Split Value"
        '
        'lb_SegmentValue
        '
        Me.lb_SegmentValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_SegmentValue.AutoSize = True
        Me.lb_SegmentValue.Location = New System.Drawing.Point(10, 117)
        Me.lb_SegmentValue.Name = "lb_SegmentValue"
        Me.lb_SegmentValue.Size = New System.Drawing.Size(79, 13)
        Me.lb_SegmentValue.TabIndex = 84
        Me.lb_SegmentValue.Text = "Segment Value"
        '
        'cbo_InputValue
        '
        Me.cbo_InputValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_InputValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_InputValue.FormattingEnabled = True
        Me.cbo_InputValue.Location = New System.Drawing.Point(120, 23)
        Me.cbo_InputValue.Name = "cbo_InputValue"
        Me.cbo_InputValue.Size = New System.Drawing.Size(219, 21)
        Me.cbo_InputValue.TabIndex = 86
        '
        'grp_SplitValue
        '
        Me.grp_SplitValue.Controls.Add(Me.cbo_SplitValue)
        Me.grp_SplitValue.Controls.Add(Me.tb_SplitValue)
        Me.grp_SplitValue.Location = New System.Drawing.Point(120, 55)
        Me.grp_SplitValue.Name = "grp_SplitValue"
        Me.grp_SplitValue.Size = New System.Drawing.Size(229, 37)
        Me.grp_SplitValue.TabIndex = 88
        Me.grp_SplitValue.TabStop = False
        '
        'cbo_SplitValue
        '
        Me.cbo_SplitValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_SplitValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_SplitValue.FormattingEnabled = True
        Me.cbo_SplitValue.Items.AddRange(New Object() {"Semi colon(;)", "Comma(,)", "Space", "Back Slash(\)", "@", "Others"})
        Me.cbo_SplitValue.Location = New System.Drawing.Point(7, 10)
        Me.cbo_SplitValue.Name = "cbo_SplitValue"
        Me.cbo_SplitValue.Size = New System.Drawing.Size(138, 21)
        Me.cbo_SplitValue.TabIndex = 16
        '
        'tb_SplitValue
        '
        Me.tb_SplitValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_SplitValue.Location = New System.Drawing.Point(151, 11)
        Me.tb_SplitValue.Name = "tb_SplitValue"
        Me.tb_SplitValue.Size = New System.Drawing.Size(68, 20)
        Me.tb_SplitValue.TabIndex = 3
        '
        'tb_SegmentValue
        '
        Me.tb_SegmentValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_SegmentValue.Location = New System.Drawing.Point(206, 114)
        Me.tb_SegmentValue.Name = "tb_SegmentValue"
        Me.tb_SegmentValue.Size = New System.Drawing.Size(59, 20)
        Me.tb_SegmentValue.TabIndex = 85
        Me.tb_SegmentValue.Visible = False
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(120, 114)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.ReadOnly = True
        Me.NumericUpDown1.Size = New System.Drawing.Size(73, 20)
        Me.NumericUpDown1.TabIndex = 87
        '
        'lb_Result
        '
        Me.lb_Result.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_Result.AutoSize = True
        Me.lb_Result.Location = New System.Drawing.Point(10, 192)
        Me.lb_Result.Name = "lb_Result"
        Me.lb_Result.Size = New System.Drawing.Size(40, 13)
        Me.lb_Result.TabIndex = 89
        Me.lb_Result.Text = "Result:"
        Me.lb_Result.Visible = False
        '
        'Lbl_Note
        '
        Me.Lbl_Note.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Lbl_Note.AutoSize = True
        Me.Lbl_Note.ForeColor = System.Drawing.Color.Blue
        Me.Lbl_Note.Location = New System.Drawing.Point(11, 153)
        Me.Lbl_Note.Name = "Lbl_Note"
        Me.Lbl_Note.Size = New System.Drawing.Size(256, 26)
        Me.Lbl_Note.TabIndex = 90
        Me.Lbl_Note.Text = "If Segment Value = -1 => Rightmost value will be split" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "If Segment Value = 1 =" & _
    "> Leftmost value will be split"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(10, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 91
        Me.Label2.Text = "STEP 1:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(10, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 92
        Me.Label1.Text = "STEP 2:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(10, 103)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 93
        Me.Label3.Text = "STEP 3:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(263, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 13)
        Me.Label4.TabIndex = 94
        Me.Label4.Text = "(CUSTOMIZE)"
        Me.Label4.Visible = False
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Location = New System.Drawing.Point(273, 221)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_Cancel.TabIndex = 95
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(190, 221)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.btn_OK.TabIndex = 96
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Help
        '
        Me.btn_Help.Location = New System.Drawing.Point(12, 221)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.btn_Help.TabIndex = 97
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(93, 221)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 98
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_SplitSegment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(362, 255)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.btn_Help)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lb_InputValue)
        Me.Controls.Add(Me.lb_SplitValue)
        Me.Controls.Add(Me.lb_SegmentValue)
        Me.Controls.Add(Me.cbo_InputValue)
        Me.Controls.Add(Me.grp_SplitValue)
        Me.Controls.Add(Me.tb_SegmentValue)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.lb_Result)
        Me.Controls.Add(Me.Lbl_Note)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_SplitSegment"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Split By Segment"
        Me.grp_SplitValue.ResumeLayout(False)
        Me.grp_SplitValue.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lb_InputValue As System.Windows.Forms.Label
    Friend WithEvents lb_SplitValue As System.Windows.Forms.Label
    Friend WithEvents lb_SegmentValue As System.Windows.Forms.Label
    Friend WithEvents cbo_InputValue As System.Windows.Forms.ComboBox
    Friend WithEvents grp_SplitValue As System.Windows.Forms.GroupBox
    Friend WithEvents cbo_SplitValue As System.Windows.Forms.ComboBox
    Friend WithEvents tb_SplitValue As System.Windows.Forms.TextBox
    Friend WithEvents tb_SegmentValue As System.Windows.Forms.TextBox
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lb_Result As System.Windows.Forms.Label
    Friend WithEvents Lbl_Note As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
