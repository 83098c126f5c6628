<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Near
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Near))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Tab_BottomRow = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.tb_Interval = New System.Windows.Forms.TextBox()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.grp_Option = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rbtn_Values = New System.Windows.Forms.RadioButton()
        Me.rbtn_Columns = New System.Windows.Forms.RadioButton()
        Me.grp_Options = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rbtn_Time = New System.Windows.Forms.RadioButton()
        Me.rbtn_Number = New System.Windows.Forms.RadioButton()
        Me.rbtn_Date = New System.Windows.Forms.RadioButton()
        Me.rbtn_Character = New System.Windows.Forms.RadioButton()
        Me.lb_Result = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lb_InputValue2 = New System.Windows.Forms.Label()
        Me.lb_InputValue1 = New System.Windows.Forms.Label()
        Me.cbo_Value2 = New System.Windows.Forms.ComboBox()
        Me.cbo_Value1 = New System.Windows.Forms.ComboBox()
        Me.lb_Interval = New System.Windows.Forms.Label()
        Me.Nud_Interval = New System.Windows.Forms.NumericUpDown()
        Me.grp_TimeOptions = New System.Windows.Forms.GroupBox()
        Me.rbtn_Second = New System.Windows.Forms.RadioButton()
        Me.rbtn_Minute = New System.Windows.Forms.RadioButton()
        Me.rbtn_hour = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_Duplicates_False = New System.Windows.Forms.CheckBox()
        Me.Chk_Duplicates = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Tab_BottomRow.SuspendLayout()
        Me.grp_Option.SuspendLayout()
        Me.grp_Options.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.Nud_Interval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp_TimeOptions.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Tab_BottomRow, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.grp_Option, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.grp_Options, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lb_Result, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.grp_TimeOptions, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 149.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(389, 462)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'Tab_BottomRow
        '
        Me.Tab_BottomRow.ColumnCount = 5
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 68.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 81.0!))
        Me.Tab_BottomRow.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.Tab_BottomRow.Controls.Add(Me.tb_Interval, 2, 0)
        Me.Tab_BottomRow.Controls.Add(Me.Btn_Help, 0, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_OK, 3, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Cancel, 4, 0)
        Me.Tab_BottomRow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_BottomRow.Location = New System.Drawing.Point(3, 419)
        Me.Tab_BottomRow.Name = "Tab_BottomRow"
        Me.Tab_BottomRow.RowCount = 1
        Me.Tab_BottomRow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_BottomRow.Size = New System.Drawing.Size(383, 40)
        Me.Tab_BottomRow.TabIndex = 13
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(83, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(68, 34)
        Me.Btn_QuickTip.TabIndex = 22
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'tb_Interval
        '
        Me.tb_Interval.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_Interval.Location = New System.Drawing.Point(157, 10)
        Me.tb_Interval.Name = "tb_Interval"
        Me.tb_Interval.Size = New System.Drawing.Size(57, 20)
        Me.tb_Interval.TabIndex = 21
        Me.tb_Interval.Visible = False
        '
        'Btn_Help
        '
        Me.Btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(74, 34)
        Me.Btn_Help.TabIndex = 4
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'btn_OK
        '
        Me.btn_OK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_OK.Location = New System.Drawing.Point(225, 3)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(74, 34)
        Me.btn_OK.TabIndex = 2
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Cancel.Location = New System.Drawing.Point(305, 3)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(75, 34)
        Me.btn_Cancel.TabIndex = 3
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'grp_Option
        '
        Me.grp_Option.Controls.Add(Me.Label2)
        Me.grp_Option.Controls.Add(Me.rbtn_Values)
        Me.grp_Option.Controls.Add(Me.rbtn_Columns)
        Me.grp_Option.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grp_Option.Location = New System.Drawing.Point(3, 3)
        Me.grp_Option.Name = "grp_Option"
        Me.grp_Option.Size = New System.Drawing.Size(383, 52)
        Me.grp_Option.TabIndex = 20
        Me.grp_Option.TabStop = False
        Me.grp_Option.Text = "Select Near Option based On :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(27, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "STEP 1:"
        '
        'rbtn_Values
        '
        Me.rbtn_Values.AutoSize = True
        Me.rbtn_Values.Location = New System.Drawing.Point(177, 21)
        Me.rbtn_Values.Name = "rbtn_Values"
        Me.rbtn_Values.Size = New System.Drawing.Size(57, 17)
        Me.rbtn_Values.TabIndex = 1
        Me.rbtn_Values.Text = "Values"
        Me.rbtn_Values.UseVisualStyleBackColor = True
        '
        'rbtn_Columns
        '
        Me.rbtn_Columns.AutoSize = True
        Me.rbtn_Columns.Location = New System.Drawing.Point(87, 21)
        Me.rbtn_Columns.Name = "rbtn_Columns"
        Me.rbtn_Columns.Size = New System.Drawing.Size(65, 17)
        Me.rbtn_Columns.TabIndex = 0
        Me.rbtn_Columns.Text = "Columns"
        Me.rbtn_Columns.UseVisualStyleBackColor = True
        '
        'grp_Options
        '
        Me.grp_Options.Controls.Add(Me.Label1)
        Me.grp_Options.Controls.Add(Me.rbtn_Time)
        Me.grp_Options.Controls.Add(Me.rbtn_Number)
        Me.grp_Options.Controls.Add(Me.rbtn_Date)
        Me.grp_Options.Controls.Add(Me.rbtn_Character)
        Me.grp_Options.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grp_Options.Location = New System.Drawing.Point(3, 61)
        Me.grp_Options.Name = "grp_Options"
        Me.grp_Options.Size = New System.Drawing.Size(383, 51)
        Me.grp_Options.TabIndex = 18
        Me.grp_Options.TabStop = False
        Me.grp_Options.Text = "Near Option"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(27, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "STEP 2:"
        '
        'rbtn_Time
        '
        Me.rbtn_Time.AutoSize = True
        Me.rbtn_Time.Location = New System.Drawing.Point(325, 20)
        Me.rbtn_Time.Name = "rbtn_Time"
        Me.rbtn_Time.Size = New System.Drawing.Size(48, 17)
        Me.rbtn_Time.TabIndex = 3
        Me.rbtn_Time.Text = "Time"
        Me.rbtn_Time.UseVisualStyleBackColor = True
        '
        'rbtn_Number
        '
        Me.rbtn_Number.AutoSize = True
        Me.rbtn_Number.Location = New System.Drawing.Point(177, 20)
        Me.rbtn_Number.Name = "rbtn_Number"
        Me.rbtn_Number.Size = New System.Drawing.Size(62, 17)
        Me.rbtn_Number.TabIndex = 2
        Me.rbtn_Number.Text = "Number"
        Me.rbtn_Number.UseVisualStyleBackColor = True
        '
        'rbtn_Date
        '
        Me.rbtn_Date.AutoSize = True
        Me.rbtn_Date.Location = New System.Drawing.Point(260, 20)
        Me.rbtn_Date.Name = "rbtn_Date"
        Me.rbtn_Date.Size = New System.Drawing.Size(48, 17)
        Me.rbtn_Date.TabIndex = 1
        Me.rbtn_Date.Text = "Date"
        Me.rbtn_Date.UseVisualStyleBackColor = True
        '
        'rbtn_Character
        '
        Me.rbtn_Character.AutoSize = True
        Me.rbtn_Character.Location = New System.Drawing.Point(87, 20)
        Me.rbtn_Character.Name = "rbtn_Character"
        Me.rbtn_Character.Size = New System.Drawing.Size(71, 17)
        Me.rbtn_Character.TabIndex = 0
        Me.rbtn_Character.Text = "Character"
        Me.rbtn_Character.UseVisualStyleBackColor = True
        '
        'lb_Result
        '
        Me.lb_Result.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_Result.AutoSize = True
        Me.lb_Result.Location = New System.Drawing.Point(3, 392)
        Me.lb_Result.Name = "lb_Result"
        Me.lb_Result.Size = New System.Drawing.Size(43, 13)
        Me.lb_Result.TabIndex = 15
        Me.lb_Result.Text = "Result: "
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 118)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(380, 26)
        Me.GroupBox2.TabIndex = 23
        Me.GroupBox2.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(167, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 44
        Me.Label3.Text = "STEP 3:"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 32.11009!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 67.88991!))
        Me.TableLayoutPanel2.Controls.Add(Me.lb_InputValue2, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lb_InputValue1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cbo_Value2, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lb_Interval, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Nud_Interval, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cbo_Value1, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 198)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 58.33333!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 41.66667!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 73.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(383, 143)
        Me.TableLayoutPanel2.TabIndex = 17
        '
        'lb_InputValue2
        '
        Me.lb_InputValue2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_InputValue2.AutoSize = True
        Me.lb_InputValue2.Location = New System.Drawing.Point(3, 48)
        Me.lb_InputValue2.Name = "lb_InputValue2"
        Me.lb_InputValue2.Size = New System.Drawing.Size(43, 13)
        Me.lb_InputValue2.TabIndex = 6
        Me.lb_InputValue2.Text = "Value 2"
        '
        'lb_InputValue1
        '
        Me.lb_InputValue1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_InputValue1.AutoSize = True
        Me.lb_InputValue1.Location = New System.Drawing.Point(3, 13)
        Me.lb_InputValue1.Name = "lb_InputValue1"
        Me.lb_InputValue1.Size = New System.Drawing.Size(43, 13)
        Me.lb_InputValue1.TabIndex = 0
        Me.lb_InputValue1.Text = "Value 1"
        '
        'cbo_Value2
        '
        Me.cbo_Value2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_Value2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cbo_Value2.FormattingEnabled = True
        Me.cbo_Value2.Location = New System.Drawing.Point(125, 44)
        Me.cbo_Value2.Name = "cbo_Value2"
        Me.cbo_Value2.Size = New System.Drawing.Size(212, 21)
        Me.cbo_Value2.TabIndex = 23
        '
        'cbo_Value1
        '
        Me.cbo_Value1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cbo_Value1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cbo_Value1.FormattingEnabled = True
        Me.cbo_Value1.Location = New System.Drawing.Point(125, 9)
        Me.cbo_Value1.Name = "cbo_Value1"
        Me.cbo_Value1.Size = New System.Drawing.Size(212, 21)
        Me.cbo_Value1.TabIndex = 22
        '
        'lb_Interval
        '
        Me.lb_Interval.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_Interval.AutoSize = True
        Me.lb_Interval.Location = New System.Drawing.Point(3, 99)
        Me.lb_Interval.Name = "lb_Interval"
        Me.lb_Interval.Size = New System.Drawing.Size(56, 13)
        Me.lb_Interval.TabIndex = 20
        Me.lb_Interval.Text = "Difference"
        '
        'Nud_Interval
        '
        Me.Nud_Interval.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Nud_Interval.Location = New System.Drawing.Point(125, 96)
        Me.Nud_Interval.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.Nud_Interval.Minimum = New Decimal(New Integer() {999999999, 0, 0, -2147483648})
        Me.Nud_Interval.Name = "Nud_Interval"
        Me.Nud_Interval.Size = New System.Drawing.Size(83, 20)
        Me.Nud_Interval.TabIndex = 24
        '
        'grp_TimeOptions
        '
        Me.grp_TimeOptions.Controls.Add(Me.rbtn_Second)
        Me.grp_TimeOptions.Controls.Add(Me.rbtn_Minute)
        Me.grp_TimeOptions.Controls.Add(Me.rbtn_hour)
        Me.grp_TimeOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grp_TimeOptions.Location = New System.Drawing.Point(3, 150)
        Me.grp_TimeOptions.Name = "grp_TimeOptions"
        Me.grp_TimeOptions.Size = New System.Drawing.Size(383, 42)
        Me.grp_TimeOptions.TabIndex = 19
        Me.grp_TimeOptions.TabStop = False
        Me.grp_TimeOptions.Text = "Time Option"
        '
        'rbtn_Second
        '
        Me.rbtn_Second.AutoSize = True
        Me.rbtn_Second.Location = New System.Drawing.Point(294, 18)
        Me.rbtn_Second.Name = "rbtn_Second"
        Me.rbtn_Second.Size = New System.Drawing.Size(62, 17)
        Me.rbtn_Second.TabIndex = 2
        Me.rbtn_Second.TabStop = True
        Me.rbtn_Second.Text = "Second"
        Me.rbtn_Second.UseVisualStyleBackColor = True
        '
        'rbtn_Minute
        '
        Me.rbtn_Minute.AutoSize = True
        Me.rbtn_Minute.Location = New System.Drawing.Point(156, 18)
        Me.rbtn_Minute.Name = "rbtn_Minute"
        Me.rbtn_Minute.Size = New System.Drawing.Size(57, 17)
        Me.rbtn_Minute.TabIndex = 1
        Me.rbtn_Minute.TabStop = True
        Me.rbtn_Minute.Text = "Minute"
        Me.rbtn_Minute.UseVisualStyleBackColor = True
        '
        'rbtn_hour
        '
        Me.rbtn_hour.AutoSize = True
        Me.rbtn_hour.Location = New System.Drawing.Point(40, 18)
        Me.rbtn_hour.Name = "rbtn_hour"
        Me.rbtn_hour.Size = New System.Drawing.Size(48, 17)
        Me.rbtn_hour.TabIndex = 0
        Me.rbtn_hour.TabStop = True
        Me.rbtn_hour.Text = "Hour"
        Me.rbtn_hour.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_Duplicates_False)
        Me.GroupBox1.Controls.Add(Me.Chk_Duplicates)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 347)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(383, 32)
        Me.GroupBox1.TabIndex = 22
        Me.GroupBox1.TabStop = False
        '
        'Chk_Duplicates_False
        '
        Me.Chk_Duplicates_False.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Chk_Duplicates_False.AutoSize = True
        Me.Chk_Duplicates_False.Location = New System.Drawing.Point(136, 10)
        Me.Chk_Duplicates_False.Name = "Chk_Duplicates_False"
        Me.Chk_Duplicates_False.Size = New System.Drawing.Size(109, 17)
        Me.Chk_Duplicates_False.TabIndex = 22
        Me.Chk_Duplicates_False.Text = "Find False Values"
        Me.Chk_Duplicates_False.UseVisualStyleBackColor = True
        '
        'Chk_Duplicates
        '
        Me.Chk_Duplicates.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Chk_Duplicates.AutoSize = True
        Me.Chk_Duplicates.Location = New System.Drawing.Point(9, 10)
        Me.Chk_Duplicates.Name = "Chk_Duplicates"
        Me.Chk_Duplicates.Size = New System.Drawing.Size(106, 17)
        Me.Chk_Duplicates.TabIndex = 21
        Me.Chk_Duplicates.Text = "Find True Values"
        Me.Chk_Duplicates.UseVisualStyleBackColor = True
        '
        'Frm_Near
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(389, 462)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Near"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Near"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Tab_BottomRow.ResumeLayout(False)
        Me.Tab_BottomRow.PerformLayout()
        Me.grp_Option.ResumeLayout(False)
        Me.grp_Option.PerformLayout()
        Me.grp_Options.ResumeLayout(False)
        Me.grp_Options.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.Nud_Interval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp_TimeOptions.ResumeLayout(False)
        Me.grp_TimeOptions.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Tab_BottomRow As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents lb_Result As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tb_Interval As System.Windows.Forms.TextBox
    Friend WithEvents lb_Interval As System.Windows.Forms.Label
    Friend WithEvents lb_InputValue2 As System.Windows.Forms.Label
    Friend WithEvents lb_InputValue1 As System.Windows.Forms.Label
    Friend WithEvents cbo_Value2 As System.Windows.Forms.ComboBox
    Friend WithEvents cbo_Value1 As System.Windows.Forms.ComboBox
    Friend WithEvents grp_Options As System.Windows.Forms.GroupBox
    Friend WithEvents rbtn_Date As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_Character As System.Windows.Forms.RadioButton
    Friend WithEvents grp_TimeOptions As System.Windows.Forms.GroupBox
    Friend WithEvents rbtn_Second As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_Minute As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_hour As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_Number As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_Time As System.Windows.Forms.RadioButton
    Friend WithEvents grp_Option As System.Windows.Forms.GroupBox
    Friend WithEvents rbtn_Values As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_Columns As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Nud_Interval As System.Windows.Forms.NumericUpDown
    Friend WithEvents Chk_Duplicates As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_Duplicates_False As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As Button
End Class
