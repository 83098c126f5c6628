<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Arrange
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Arrange))
        Me.tlp_Main = New System.Windows.Forms.TableLayoutPanel()
        Me.grp_Select = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lb_InputValue = New System.Windows.Forms.Label()
        Me.cbo_InputValue = New System.Windows.Forms.ComboBox()
        Me.grp_SplitOption = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbo_SplitValue = New System.Windows.Forms.ComboBox()
        Me.tb_SplitValue = New System.Windows.Forms.TextBox()
        Me.lb_SplitValue = New System.Windows.Forms.Label()
        Me.Tab_BottomRow = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.lb_Result = New System.Windows.Forms.Label()
        Me.Chk_Duplicates = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Rb_SoundEx_Others = New System.Windows.Forms.RadioButton()
        Me.Rb_SoundEx_Ignore = New System.Windows.Forms.RadioButton()
        Me.Txt_Others = New System.Windows.Forms.TextBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Chlb_IgnoreText = New System.Windows.Forms.CheckedListBox()
        Me.tlp_Main.SuspendLayout()
        Me.grp_Select.SuspendLayout()
        Me.grp_SplitOption.SuspendLayout()
        Me.Tab_BottomRow.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlp_Main
        '
        Me.tlp_Main.ColumnCount = 1
        Me.tlp_Main.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Main.Controls.Add(Me.grp_Select, 0, 1)
        Me.tlp_Main.Controls.Add(Me.grp_SplitOption, 0, 2)
        Me.tlp_Main.Controls.Add(Me.Tab_BottomRow, 0, 6)
        Me.tlp_Main.Controls.Add(Me.lb_Result, 0, 5)
        Me.tlp_Main.Controls.Add(Me.Chk_Duplicates, 0, 4)
        Me.tlp_Main.Controls.Add(Me.GroupBox1, 0, 3)
        Me.tlp_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_Main.Location = New System.Drawing.Point(0, 0)
        Me.tlp_Main.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tlp_Main.Name = "tlp_Main"
        Me.tlp_Main.RowCount = 7
        Me.tlp_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.tlp_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 77.0!))
        Me.tlp_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 118.0!))
        Me.tlp_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 258.0!))
        Me.tlp_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 49.0!))
        Me.tlp_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.tlp_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.tlp_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlp_Main.Size = New System.Drawing.Size(526, 621)
        Me.tlp_Main.TabIndex = 5
        '
        'grp_Select
        '
        Me.grp_Select.Controls.Add(Me.Label2)
        Me.grp_Select.Controls.Add(Me.lb_InputValue)
        Me.grp_Select.Controls.Add(Me.cbo_InputValue)
        Me.grp_Select.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grp_Select.Location = New System.Drawing.Point(4, 20)
        Me.grp_Select.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grp_Select.Name = "grp_Select"
        Me.grp_Select.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grp_Select.Size = New System.Drawing.Size(518, 67)
        Me.grp_Select.TabIndex = 16
        Me.grp_Select.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(9, 26)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 20)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "STEP 1:"
        '
        'lb_InputValue
        '
        Me.lb_InputValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_InputValue.AutoSize = True
        Me.lb_InputValue.Location = New System.Drawing.Point(90, 26)
        Me.lb_InputValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lb_InputValue.Name = "lb_InputValue"
        Me.lb_InputValue.Size = New System.Drawing.Size(91, 20)
        Me.lb_InputValue.TabIndex = 0
        Me.lb_InputValue.Text = "Input Value"
        '
        'cbo_InputValue
        '
        Me.cbo_InputValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_InputValue.FormattingEnabled = True
        Me.cbo_InputValue.Location = New System.Drawing.Point(190, 22)
        Me.cbo_InputValue.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cbo_InputValue.Name = "cbo_InputValue"
        Me.cbo_InputValue.Size = New System.Drawing.Size(316, 28)
        Me.cbo_InputValue.TabIndex = 5
        '
        'grp_SplitOption
        '
        Me.grp_SplitOption.Controls.Add(Me.Label3)
        Me.grp_SplitOption.Controls.Add(Me.Label1)
        Me.grp_SplitOption.Controls.Add(Me.cbo_SplitValue)
        Me.grp_SplitOption.Controls.Add(Me.tb_SplitValue)
        Me.grp_SplitOption.Controls.Add(Me.lb_SplitValue)
        Me.grp_SplitOption.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grp_SplitOption.Location = New System.Drawing.Point(4, 97)
        Me.grp_SplitOption.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grp_SplitOption.Name = "grp_SplitOption"
        Me.grp_SplitOption.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grp_SplitOption.Size = New System.Drawing.Size(518, 108)
        Me.grp_SplitOption.TabIndex = 17
        Me.grp_SplitOption.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(394, 75)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(113, 20)
        Me.Label3.TabIndex = 44
        Me.Label3.Text = "(CUSTOMIZE)"
        Me.Label3.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(9, 40)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 20)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "STEP 2:"
        '
        'cbo_SplitValue
        '
        Me.cbo_SplitValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_SplitValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_SplitValue.FormattingEnabled = True
        Me.cbo_SplitValue.Items.AddRange(New Object() {"None", "Semi colon(;)", "Comma(,)", "Space", "Others"})
        Me.cbo_SplitValue.Location = New System.Drawing.Point(190, 33)
        Me.cbo_SplitValue.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cbo_SplitValue.Name = "cbo_SplitValue"
        Me.cbo_SplitValue.Size = New System.Drawing.Size(208, 28)
        Me.cbo_SplitValue.TabIndex = 6
        '
        'tb_SplitValue
        '
        Me.tb_SplitValue.Location = New System.Drawing.Point(414, 35)
        Me.tb_SplitValue.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tb_SplitValue.Name = "tb_SplitValue"
        Me.tb_SplitValue.Size = New System.Drawing.Size(97, 26)
        Me.tb_SplitValue.TabIndex = 2
        '
        'lb_SplitValue
        '
        Me.lb_SplitValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_SplitValue.AutoSize = True
        Me.lb_SplitValue.Location = New System.Drawing.Point(96, 39)
        Me.lb_SplitValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lb_SplitValue.Name = "lb_SplitValue"
        Me.lb_SplitValue.Size = New System.Drawing.Size(85, 20)
        Me.lb_SplitValue.TabIndex = 1
        Me.lb_SplitValue.Text = "Split Value"
        '
        'Tab_BottomRow
        '
        Me.Tab_BottomRow.ColumnCount = 5
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 111.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 58.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 122.0!))
        Me.Tab_BottomRow.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Help, 0, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_OK, 3, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Cancel, 4, 0)
        Me.Tab_BottomRow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_BottomRow.Location = New System.Drawing.Point(4, 570)
        Me.Tab_BottomRow.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Tab_BottomRow.Name = "Tab_BottomRow"
        Me.Tab_BottomRow.RowCount = 1
        Me.Tab_BottomRow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_BottomRow.Size = New System.Drawing.Size(518, 46)
        Me.Tab_BottomRow.TabIndex = 13
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(115, 5)
        Me.Btn_QuickTip.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(98, 36)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'btn_Help
        '
        Me.btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Help.Location = New System.Drawing.Point(4, 5)
        Me.btn_Help.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(103, 36)
        Me.btn_Help.TabIndex = 4
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'btn_OK
        '
        Me.btn_OK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_OK.Location = New System.Drawing.Point(280, 5)
        Me.btn_OK.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(112, 36)
        Me.btn_OK.TabIndex = 2
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Cancel.Location = New System.Drawing.Point(400, 5)
        Me.btn_Cancel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(114, 36)
        Me.btn_Cancel.TabIndex = 3
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'lb_Result
        '
        Me.lb_Result.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_Result.AutoSize = True
        Me.lb_Result.Location = New System.Drawing.Point(4, 531)
        Me.lb_Result.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lb_Result.Name = "lb_Result"
        Me.lb_Result.Size = New System.Drawing.Size(63, 20)
        Me.lb_Result.TabIndex = 15
        Me.lb_Result.Text = "Result: "
        '
        'Chk_Duplicates
        '
        Me.Chk_Duplicates.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Chk_Duplicates.AutoSize = True
        Me.Chk_Duplicates.Location = New System.Drawing.Point(4, 480)
        Me.Chk_Duplicates.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Chk_Duplicates.Name = "Chk_Duplicates"
        Me.Chk_Duplicates.Size = New System.Drawing.Size(145, 24)
        Me.Chk_Duplicates.TabIndex = 18
        Me.Chk_Duplicates.Text = "Find Duplicates"
        Me.Chk_Duplicates.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chlb_IgnoreText)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.Rb_SoundEx_Others)
        Me.GroupBox1.Controls.Add(Me.Rb_SoundEx_Ignore)
        Me.GroupBox1.Controls.Add(Me.Txt_Others)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 215)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Size = New System.Drawing.Size(518, 244)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.Blue
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(136, 217)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(325, 20)
        Me.Label22.TabIndex = 56
        Me.Label22.Text = "*Use ,(comma) to add multiple text to remove"
        '
        'Rb_SoundEx_Others
        '
        Me.Rb_SoundEx_Others.AutoSize = True
        Me.Rb_SoundEx_Others.Location = New System.Drawing.Point(94, 183)
        Me.Rb_SoundEx_Others.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Rb_SoundEx_Others.Name = "Rb_SoundEx_Others"
        Me.Rb_SoundEx_Others.Size = New System.Drawing.Size(82, 24)
        Me.Rb_SoundEx_Others.TabIndex = 55
        Me.Rb_SoundEx_Others.TabStop = True
        Me.Rb_SoundEx_Others.Text = "Others"
        Me.Rb_SoundEx_Others.UseVisualStyleBackColor = True
        '
        'Rb_SoundEx_Ignore
        '
        Me.Rb_SoundEx_Ignore.AutoSize = True
        Me.Rb_SoundEx_Ignore.Location = New System.Drawing.Point(94, 23)
        Me.Rb_SoundEx_Ignore.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Rb_SoundEx_Ignore.Name = "Rb_SoundEx_Ignore"
        Me.Rb_SoundEx_Ignore.Size = New System.Drawing.Size(80, 24)
        Me.Rb_SoundEx_Ignore.TabIndex = 54
        Me.Rb_SoundEx_Ignore.TabStop = True
        Me.Rb_SoundEx_Ignore.Text = "Ignore"
        Me.Rb_SoundEx_Ignore.UseVisualStyleBackColor = True
        '
        'Txt_Others
        '
        Me.Txt_Others.Enabled = False
        Me.Txt_Others.Location = New System.Drawing.Point(189, 183)
        Me.Txt_Others.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Txt_Others.Name = "Txt_Others"
        Me.Txt_Others.Size = New System.Drawing.Size(250, 26)
        Me.Txt_Others.TabIndex = 53
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Chlb_IgnoreText
        '
        Me.Chlb_IgnoreText.CheckOnClick = True
        Me.Chlb_IgnoreText.Enabled = False
        Me.Chlb_IgnoreText.FormattingEnabled = True
        Me.Chlb_IgnoreText.Items.AddRange(New Object() {"Mr ", "Mr. ", "Mrs ", "Mrs. ", "Ms ", "Ms. ", "Smt ", "Smt. ", "Sri ", "Sri. "})
        Me.Chlb_IgnoreText.Location = New System.Drawing.Point(189, 23)
        Me.Chlb_IgnoreText.Name = "Chlb_IgnoreText"
        Me.Chlb_IgnoreText.Size = New System.Drawing.Size(250, 151)
        Me.Chlb_IgnoreText.TabIndex = 57
        '
        'Frm_Arrange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(526, 621)
        Me.Controls.Add(Me.tlp_Main)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Arrange"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Arrange"
        Me.tlp_Main.ResumeLayout(False)
        Me.tlp_Main.PerformLayout()
        Me.grp_Select.ResumeLayout(False)
        Me.grp_Select.PerformLayout()
        Me.grp_SplitOption.ResumeLayout(False)
        Me.grp_SplitOption.PerformLayout()
        Me.Tab_BottomRow.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlp_Main As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Tab_BottomRow As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents lb_Result As System.Windows.Forms.Label
    Friend WithEvents grp_Select As System.Windows.Forms.GroupBox
    Friend WithEvents lb_InputValue As System.Windows.Forms.Label
    Friend WithEvents cbo_InputValue As System.Windows.Forms.ComboBox
    Friend WithEvents grp_SplitOption As System.Windows.Forms.GroupBox
    Friend WithEvents tb_SplitValue As System.Windows.Forms.TextBox
    Friend WithEvents lb_SplitValue As System.Windows.Forms.Label
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents cbo_SplitValue As System.Windows.Forms.ComboBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Chk_Duplicates As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label22 As Label
    Friend WithEvents Rb_SoundEx_Others As RadioButton
    Friend WithEvents Rb_SoundEx_Ignore As RadioButton
    Friend WithEvents Txt_Others As TextBox
    Friend WithEvents Chlb_IgnoreText As CheckedListBox
End Class
