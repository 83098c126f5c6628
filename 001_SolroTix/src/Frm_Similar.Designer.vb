<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_Similar
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Similar))
        Me.tlp_Main = New System.Windows.Forms.TableLayoutPanel()
        Me.Tab_BottomRow = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.tb_Difference = New System.Windows.Forms.TextBox()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.lb_Result = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Nud_Interval = New System.Windows.Forms.NumericUpDown()
        Me.cbo_Value1 = New System.Windows.Forms.ComboBox()
        Me.cbo_Value2 = New System.Windows.Forms.ComboBox()
        Me.lb_Difference = New System.Windows.Forms.Label()
        Me.lb_InputValue2 = New System.Windows.Forms.Label()
        Me.lb_InputValue1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_Duplicates_False = New System.Windows.Forms.CheckBox()
        Me.Chk_Duplicates = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Rb_SoundEx_Others = New System.Windows.Forms.RadioButton()
        Me.Rb_SoundEx_Ignore = New System.Windows.Forms.RadioButton()
        Me.Txt_Others = New System.Windows.Forms.TextBox()
        Me.grp_Options = New System.Windows.Forms.GroupBox()
        Me.rbtn_Columns = New System.Windows.Forms.RadioButton()
        Me.rbtn_Values = New System.Windows.Forms.RadioButton()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Chlb_IgnoreText = New System.Windows.Forms.CheckedListBox()
        Me.tlp_Main.SuspendLayout()
        Me.Tab_BottomRow.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.Nud_Interval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.grp_Options.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlp_Main
        '
        Me.tlp_Main.ColumnCount = 1
        Me.tlp_Main.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Main.Controls.Add(Me.Tab_BottomRow, 0, 4)
        Me.tlp_Main.Controls.Add(Me.lb_Result, 0, 3)
        Me.tlp_Main.Controls.Add(Me.TableLayoutPanel2, 0, 2)
        Me.tlp_Main.Controls.Add(Me.grp_Options, 0, 1)
        Me.tlp_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_Main.Location = New System.Drawing.Point(0, 0)
        Me.tlp_Main.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tlp_Main.Name = "tlp_Main"
        Me.tlp_Main.RowCount = 5
        Me.tlp_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlp_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 62.0!))
        Me.tlp_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 49.0!))
        Me.tlp_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 54.0!))
        Me.tlp_Main.Size = New System.Drawing.Size(580, 709)
        Me.tlp_Main.TabIndex = 6
        '
        'Tab_BottomRow
        '
        Me.Tab_BottomRow.ColumnCount = 5
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 102.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 106.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 122.0!))
        Me.Tab_BottomRow.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Help, 0, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_OK, 3, 0)
        Me.Tab_BottomRow.Controls.Add(Me.tb_Difference, 2, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Cancel, 4, 0)
        Me.Tab_BottomRow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_BottomRow.Location = New System.Drawing.Point(4, 660)
        Me.Tab_BottomRow.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Tab_BottomRow.Name = "Tab_BottomRow"
        Me.Tab_BottomRow.RowCount = 1
        Me.Tab_BottomRow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_BottomRow.Size = New System.Drawing.Size(572, 44)
        Me.Tab_BottomRow.TabIndex = 13
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(106, 5)
        Me.Btn_QuickTip.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(112, 34)
        Me.Btn_QuickTip.TabIndex = 22
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'btn_Help
        '
        Me.btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Help.Location = New System.Drawing.Point(4, 5)
        Me.btn_Help.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(94, 34)
        Me.btn_Help.TabIndex = 4
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'btn_OK
        '
        Me.btn_OK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_OK.Location = New System.Drawing.Point(334, 5)
        Me.btn_OK.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(112, 34)
        Me.btn_OK.TabIndex = 2
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'tb_Difference
        '
        Me.tb_Difference.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_Difference.Location = New System.Drawing.Point(228, 9)
        Me.tb_Difference.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tb_Difference.Name = "tb_Difference"
        Me.tb_Difference.Size = New System.Drawing.Size(55, 26)
        Me.tb_Difference.TabIndex = 21
        Me.tb_Difference.Visible = False
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Cancel.Location = New System.Drawing.Point(454, 5)
        Me.btn_Cancel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(114, 34)
        Me.btn_Cancel.TabIndex = 3
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'lb_Result
        '
        Me.lb_Result.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_Result.AutoSize = True
        Me.lb_Result.Location = New System.Drawing.Point(4, 620)
        Me.lb_Result.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lb_Result.Name = "lb_Result"
        Me.lb_Result.Size = New System.Drawing.Size(63, 20)
        Me.lb_Result.TabIndex = 15
        Me.lb_Result.Text = "Result: "
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 32.11009!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 67.88991!))
        Me.TableLayoutPanel2.Controls.Add(Me.Nud_Interval, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.cbo_Value1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cbo_Value2, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lb_Difference, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lb_InputValue2, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lb_InputValue1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox1, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox2, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox3, 1, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(4, 98)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 6
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 22.36842!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 21.71053!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 238.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.80297!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.63664!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(572, 503)
        Me.TableLayoutPanel2.TabIndex = 17
        '
        'Nud_Interval
        '
        Me.Nud_Interval.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Nud_Interval.Location = New System.Drawing.Point(187, 343)
        Me.Nud_Interval.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Nud_Interval.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.Nud_Interval.Name = "Nud_Interval"
        Me.Nud_Interval.Size = New System.Drawing.Size(124, 26)
        Me.Nud_Interval.TabIndex = 25
        '
        'cbo_Value1
        '
        Me.cbo_Value1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_Value1.FormattingEnabled = True
        Me.cbo_Value1.Location = New System.Drawing.Point(187, 10)
        Me.cbo_Value1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cbo_Value1.Name = "cbo_Value1"
        Me.cbo_Value1.Size = New System.Drawing.Size(316, 28)
        Me.cbo_Value1.TabIndex = 22
        '
        'cbo_Value2
        '
        Me.cbo_Value2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_Value2.FormattingEnabled = True
        Me.cbo_Value2.Location = New System.Drawing.Point(187, 58)
        Me.cbo_Value2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cbo_Value2.Name = "cbo_Value2"
        Me.cbo_Value2.Size = New System.Drawing.Size(316, 28)
        Me.cbo_Value2.TabIndex = 23
        '
        'lb_Difference
        '
        Me.lb_Difference.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_Difference.AutoSize = True
        Me.lb_Difference.Location = New System.Drawing.Point(4, 346)
        Me.lb_Difference.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lb_Difference.Name = "lb_Difference"
        Me.lb_Difference.Size = New System.Drawing.Size(83, 20)
        Me.lb_Difference.TabIndex = 20
        Me.lb_Difference.Text = "Difference"
        '
        'lb_InputValue2
        '
        Me.lb_InputValue2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_InputValue2.AutoSize = True
        Me.lb_InputValue2.Location = New System.Drawing.Point(4, 62)
        Me.lb_InputValue2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lb_InputValue2.Name = "lb_InputValue2"
        Me.lb_InputValue2.Size = New System.Drawing.Size(63, 20)
        Me.lb_InputValue2.TabIndex = 6
        Me.lb_InputValue2.Text = "Value 2"
        '
        'lb_InputValue1
        '
        Me.lb_InputValue1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_InputValue1.AutoSize = True
        Me.lb_InputValue1.Location = New System.Drawing.Point(4, 14)
        Me.lb_InputValue1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lb_InputValue1.Name = "lb_InputValue1"
        Me.lb_InputValue1.Size = New System.Drawing.Size(63, 20)
        Me.lb_InputValue1.TabIndex = 0
        Me.lb_InputValue1.Text = "Value 1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_Duplicates_False)
        Me.GroupBox1.Controls.Add(Me.Chk_Duplicates)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(187, 432)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Size = New System.Drawing.Size(381, 66)
        Me.GroupBox1.TabIndex = 27
        Me.GroupBox1.TabStop = False
        '
        'Chk_Duplicates_False
        '
        Me.Chk_Duplicates_False.AutoSize = True
        Me.Chk_Duplicates_False.Location = New System.Drawing.Point(207, 31)
        Me.Chk_Duplicates_False.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Chk_Duplicates_False.Name = "Chk_Duplicates_False"
        Me.Chk_Duplicates_False.Size = New System.Drawing.Size(162, 24)
        Me.Chk_Duplicates_False.TabIndex = 27
        Me.Chk_Duplicates_False.Text = "Find False Values"
        Me.Chk_Duplicates_False.UseVisualStyleBackColor = True
        '
        'Chk_Duplicates
        '
        Me.Chk_Duplicates.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Chk_Duplicates.AutoSize = True
        Me.Chk_Duplicates.Location = New System.Drawing.Point(9, 26)
        Me.Chk_Duplicates.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Chk_Duplicates.Name = "Chk_Duplicates"
        Me.Chk_Duplicates.Size = New System.Drawing.Size(155, 24)
        Me.Chk_Duplicates.TabIndex = 26
        Me.Chk_Duplicates.Text = "Find True Values"
        Me.Chk_Duplicates.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(187, 384)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox2.Size = New System.Drawing.Size(168, 32)
        Me.GroupBox2.TabIndex = 28
        Me.GroupBox2.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(10, 9)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(113, 20)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "(CUSTOMIZE)"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Chlb_IgnoreText)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.Rb_SoundEx_Others)
        Me.GroupBox3.Controls.Add(Me.Rb_SoundEx_Ignore)
        Me.GroupBox3.Controls.Add(Me.Txt_Others)
        Me.GroupBox3.Enabled = False
        Me.GroupBox3.Location = New System.Drawing.Point(187, 101)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox3.Size = New System.Drawing.Size(380, 228)
        Me.GroupBox3.TabIndex = 29
        Me.GroupBox3.TabStop = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.Blue
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(48, 200)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(325, 20)
        Me.Label22.TabIndex = 61
        Me.Label22.Text = "*Use ,(comma) to add multiple text to remove"
        '
        'Rb_SoundEx_Others
        '
        Me.Rb_SoundEx_Others.AutoSize = True
        Me.Rb_SoundEx_Others.Location = New System.Drawing.Point(6, 160)
        Me.Rb_SoundEx_Others.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Rb_SoundEx_Others.Name = "Rb_SoundEx_Others"
        Me.Rb_SoundEx_Others.Size = New System.Drawing.Size(82, 24)
        Me.Rb_SoundEx_Others.TabIndex = 60
        Me.Rb_SoundEx_Others.TabStop = True
        Me.Rb_SoundEx_Others.Text = "Others"
        Me.Rb_SoundEx_Others.UseVisualStyleBackColor = True
        '
        'Rb_SoundEx_Ignore
        '
        Me.Rb_SoundEx_Ignore.AutoSize = True
        Me.Rb_SoundEx_Ignore.Location = New System.Drawing.Point(6, 22)
        Me.Rb_SoundEx_Ignore.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Rb_SoundEx_Ignore.Name = "Rb_SoundEx_Ignore"
        Me.Rb_SoundEx_Ignore.Size = New System.Drawing.Size(80, 24)
        Me.Rb_SoundEx_Ignore.TabIndex = 59
        Me.Rb_SoundEx_Ignore.TabStop = True
        Me.Rb_SoundEx_Ignore.Text = "Ignore"
        Me.Rb_SoundEx_Ignore.UseVisualStyleBackColor = True
        '
        'Txt_Others
        '
        Me.Txt_Others.Enabled = False
        Me.Txt_Others.Location = New System.Drawing.Point(100, 160)
        Me.Txt_Others.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Txt_Others.Name = "Txt_Others"
        Me.Txt_Others.Size = New System.Drawing.Size(250, 26)
        Me.Txt_Others.TabIndex = 58
        '
        'grp_Options
        '
        Me.grp_Options.Controls.Add(Me.rbtn_Columns)
        Me.grp_Options.Controls.Add(Me.rbtn_Values)
        Me.grp_Options.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grp_Options.Location = New System.Drawing.Point(4, 36)
        Me.grp_Options.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grp_Options.Name = "grp_Options"
        Me.grp_Options.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grp_Options.Size = New System.Drawing.Size(572, 52)
        Me.grp_Options.TabIndex = 18
        Me.grp_Options.TabStop = False
        Me.grp_Options.Text = "Options"
        '
        'rbtn_Columns
        '
        Me.rbtn_Columns.AutoSize = True
        Me.rbtn_Columns.Location = New System.Drawing.Point(252, 20)
        Me.rbtn_Columns.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.rbtn_Columns.Name = "rbtn_Columns"
        Me.rbtn_Columns.Size = New System.Drawing.Size(96, 24)
        Me.rbtn_Columns.TabIndex = 1
        Me.rbtn_Columns.Text = "Columns"
        Me.rbtn_Columns.UseVisualStyleBackColor = True
        '
        'rbtn_Values
        '
        Me.rbtn_Values.AutoSize = True
        Me.rbtn_Values.Location = New System.Drawing.Point(63, 20)
        Me.rbtn_Values.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.rbtn_Values.Name = "rbtn_Values"
        Me.rbtn_Values.Size = New System.Drawing.Size(83, 24)
        Me.rbtn_Values.TabIndex = 0
        Me.rbtn_Values.Text = "Values"
        Me.rbtn_Values.UseVisualStyleBackColor = True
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
        Me.Chlb_IgnoreText.Location = New System.Drawing.Point(100, 22)
        Me.Chlb_IgnoreText.Name = "Chlb_IgnoreText"
        Me.Chlb_IgnoreText.Size = New System.Drawing.Size(250, 130)
        Me.Chlb_IgnoreText.TabIndex = 62
        '
        'Frm_Similar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(580, 709)
        Me.Controls.Add(Me.tlp_Main)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Similar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Similar"
        Me.tlp_Main.ResumeLayout(False)
        Me.tlp_Main.PerformLayout()
        Me.Tab_BottomRow.ResumeLayout(False)
        Me.Tab_BottomRow.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.Nud_Interval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.grp_Options.ResumeLayout(False)
        Me.grp_Options.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tlp_Main As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Tab_BottomRow As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents lb_Result As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lb_InputValue2 As System.Windows.Forms.Label
    Friend WithEvents lb_InputValue1 As System.Windows.Forms.Label
    Friend WithEvents tb_Difference As System.Windows.Forms.TextBox
    Friend WithEvents lb_Difference As System.Windows.Forms.Label
    Friend WithEvents cbo_Value1 As System.Windows.Forms.ComboBox
    Friend WithEvents cbo_Value2 As System.Windows.Forms.ComboBox
    Friend WithEvents grp_Options As System.Windows.Forms.GroupBox
    Friend WithEvents rbtn_Columns As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_Values As System.Windows.Forms.RadioButton
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Nud_Interval As System.Windows.Forms.NumericUpDown
    Friend WithEvents Chk_Duplicates As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_Duplicates_False As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Rb_SoundEx_Others As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SoundEx_Ignore As Windows.Forms.RadioButton
    Friend WithEvents Txt_Others As Windows.Forms.TextBox
    Friend WithEvents Chlb_IgnoreText As Windows.Forms.CheckedListBox
End Class
