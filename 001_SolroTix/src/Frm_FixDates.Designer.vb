<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_FixDates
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_FixDates))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chk_DayInseperateColumn = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lbl_YearTo = New System.Windows.Forms.Label()
        Me.lbl_monthTo = New System.Windows.Forms.Label()
        Me.lbl_dayto = New System.Windows.Forms.Label()
        Me.txt_YearTo = New System.Windows.Forms.TextBox()
        Me.txt_YearFrom = New System.Windows.Forms.TextBox()
        Me.txt_MonthTo = New System.Windows.Forms.TextBox()
        Me.txt_MonthFrom = New System.Windows.Forms.TextBox()
        Me.txt_DayTo = New System.Windows.Forms.TextBox()
        Me.txt_DayFrom = New System.Windows.Forms.TextBox()
        Me.lbl_day = New System.Windows.Forms.Label()
        Me.lbl_month = New System.Windows.Forms.Label()
        Me.lbl_Year = New System.Windows.Forms.Label()
        Me.cb_DateFormat = New System.Windows.Forms.ComboBox()
        Me.txt_dateFormat = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbl_dateMask = New System.Windows.Forms.Label()
        Me.lbl_ExampleInput = New System.Windows.Forms.Label()
        Me.lbl_labelExInput = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Cbo_Date = New System.Windows.Forms.ComboBox()
        Me.txt_op = New System.Windows.Forms.TextBox()
        Me.txt_DateMask = New System.Windows.Forms.TextBox()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Rb_AddNewColumn = New System.Windows.Forms.RadioButton()
        Me.Rb_ReplaceColumn = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Rb_FixDate = New System.Windows.Forms.RadioButton()
        Me.Rb_MSPFormat = New System.Windows.Forms.RadioButton()
        Me.rb_UnrecognisedFormat = New System.Windows.Forms.RadioButton()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chk_DayInseperateColumn)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.lbl_YearTo)
        Me.GroupBox1.Controls.Add(Me.lbl_monthTo)
        Me.GroupBox1.Controls.Add(Me.lbl_dayto)
        Me.GroupBox1.Controls.Add(Me.txt_YearTo)
        Me.GroupBox1.Controls.Add(Me.txt_YearFrom)
        Me.GroupBox1.Controls.Add(Me.txt_MonthTo)
        Me.GroupBox1.Controls.Add(Me.txt_MonthFrom)
        Me.GroupBox1.Controls.Add(Me.txt_DayTo)
        Me.GroupBox1.Controls.Add(Me.txt_DayFrom)
        Me.GroupBox1.Controls.Add(Me.lbl_day)
        Me.GroupBox1.Controls.Add(Me.lbl_month)
        Me.GroupBox1.Controls.Add(Me.lbl_Year)
        Me.GroupBox1.Controls.Add(Me.cb_DateFormat)
        Me.GroupBox1.Controls.Add(Me.txt_dateFormat)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lbl_dateMask)
        Me.GroupBox1.Controls.Add(Me.lbl_ExampleInput)
        Me.GroupBox1.Controls.Add(Me.lbl_labelExInput)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Cbo_Date)
        Me.GroupBox1.Controls.Add(Me.txt_op)
        Me.GroupBox1.Controls.Add(Me.txt_DateMask)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 84)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(382, 330)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Date Column contain custom format"
        '
        'chk_DayInseperateColumn
        '
        Me.chk_DayInseperateColumn.AutoSize = True
        Me.chk_DayInseperateColumn.Location = New System.Drawing.Point(55, 220)
        Me.chk_DayInseperateColumn.Name = "chk_DayInseperateColumn"
        Me.chk_DayInseperateColumn.Size = New System.Drawing.Size(159, 17)
        Me.chk_DayInseperateColumn.TabIndex = 29
        Me.chk_DayInseperateColumn.Text = "Add Day in separate column"
        Me.chk_DayInseperateColumn.UseVisualStyleBackColor = True
        Me.chk_DayInseperateColumn.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(50, 253)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(94, 13)
        Me.Label12.TabIndex = 28
        Me.Label12.Text = "Format to Display :"
        '
        'lbl_YearTo
        '
        Me.lbl_YearTo.AutoSize = True
        Me.lbl_YearTo.Location = New System.Drawing.Point(226, 187)
        Me.lbl_YearTo.Name = "lbl_YearTo"
        Me.lbl_YearTo.Size = New System.Drawing.Size(16, 13)
        Me.lbl_YearTo.TabIndex = 27
        Me.lbl_YearTo.Text = "to"
        Me.lbl_YearTo.Visible = False
        '
        'lbl_monthTo
        '
        Me.lbl_monthTo.AutoSize = True
        Me.lbl_monthTo.Location = New System.Drawing.Point(227, 157)
        Me.lbl_monthTo.Name = "lbl_monthTo"
        Me.lbl_monthTo.Size = New System.Drawing.Size(19, 13)
        Me.lbl_monthTo.TabIndex = 26
        Me.lbl_monthTo.Text = "to "
        Me.lbl_monthTo.Visible = False
        '
        'lbl_dayto
        '
        Me.lbl_dayto.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_dayto.AutoSize = True
        Me.lbl_dayto.Location = New System.Drawing.Point(227, 127)
        Me.lbl_dayto.Name = "lbl_dayto"
        Me.lbl_dayto.Size = New System.Drawing.Size(16, 13)
        Me.lbl_dayto.TabIndex = 25
        Me.lbl_dayto.Text = "to"
        Me.lbl_dayto.Visible = False
        '
        'txt_YearTo
        '
        Me.txt_YearTo.Location = New System.Drawing.Point(258, 184)
        Me.txt_YearTo.Name = "txt_YearTo"
        Me.txt_YearTo.Size = New System.Drawing.Size(49, 20)
        Me.txt_YearTo.TabIndex = 24
        Me.txt_YearTo.Visible = False
        '
        'txt_YearFrom
        '
        Me.txt_YearFrom.Location = New System.Drawing.Point(162, 184)
        Me.txt_YearFrom.Name = "txt_YearFrom"
        Me.txt_YearFrom.Size = New System.Drawing.Size(49, 20)
        Me.txt_YearFrom.TabIndex = 23
        Me.txt_YearFrom.Visible = False
        '
        'txt_MonthTo
        '
        Me.txt_MonthTo.Location = New System.Drawing.Point(258, 154)
        Me.txt_MonthTo.Name = "txt_MonthTo"
        Me.txt_MonthTo.Size = New System.Drawing.Size(49, 20)
        Me.txt_MonthTo.TabIndex = 22
        Me.txt_MonthTo.Visible = False
        '
        'txt_MonthFrom
        '
        Me.txt_MonthFrom.Location = New System.Drawing.Point(162, 154)
        Me.txt_MonthFrom.Name = "txt_MonthFrom"
        Me.txt_MonthFrom.Size = New System.Drawing.Size(49, 20)
        Me.txt_MonthFrom.TabIndex = 21
        Me.txt_MonthFrom.Visible = False
        '
        'txt_DayTo
        '
        Me.txt_DayTo.Location = New System.Drawing.Point(258, 124)
        Me.txt_DayTo.Name = "txt_DayTo"
        Me.txt_DayTo.Size = New System.Drawing.Size(49, 20)
        Me.txt_DayTo.TabIndex = 20
        Me.txt_DayTo.Visible = False
        '
        'txt_DayFrom
        '
        Me.txt_DayFrom.Location = New System.Drawing.Point(162, 124)
        Me.txt_DayFrom.Name = "txt_DayFrom"
        Me.txt_DayFrom.Size = New System.Drawing.Size(49, 20)
        Me.txt_DayFrom.TabIndex = 19
        Me.txt_DayFrom.Visible = False
        '
        'lbl_day
        '
        Me.lbl_day.AutoSize = True
        Me.lbl_day.Location = New System.Drawing.Point(52, 127)
        Me.lbl_day.Name = "lbl_day"
        Me.lbl_day.Size = New System.Drawing.Size(32, 13)
        Me.lbl_day.TabIndex = 18
        Me.lbl_day.Text = "Day :"
        Me.lbl_day.Visible = False
        '
        'lbl_month
        '
        Me.lbl_month.AutoSize = True
        Me.lbl_month.Location = New System.Drawing.Point(52, 157)
        Me.lbl_month.Name = "lbl_month"
        Me.lbl_month.Size = New System.Drawing.Size(43, 13)
        Me.lbl_month.TabIndex = 17
        Me.lbl_month.Text = "Month :"
        Me.lbl_month.Visible = False
        '
        'lbl_Year
        '
        Me.lbl_Year.AutoSize = True
        Me.lbl_Year.Location = New System.Drawing.Point(52, 187)
        Me.lbl_Year.Name = "lbl_Year"
        Me.lbl_Year.Size = New System.Drawing.Size(35, 13)
        Me.lbl_Year.TabIndex = 16
        Me.lbl_Year.Text = "Year :"
        Me.lbl_Year.Visible = False
        '
        'cb_DateFormat
        '
        Me.cb_DateFormat.FormattingEnabled = True
        Me.cb_DateFormat.Items.AddRange(New Object() {"------Select Date Format------", "dd/MM/yy", "dd/MM/yyyy", "d/M/yy", "d/M/yyyy", "dd-MM-yy", "dd-MM-yyyy", "dd-MMM-yy", "dd-MMM-yyyy", "ddMMMyy", "ddMMMyyyy", "dMMMyy", "dMMMyyyy", "d-MMM-yy", "d-MMM-yyyy", "d-MMMM-yy", "d-MMMM-yyyy", "yyMMdd", "yyyyMMdd", "yy/MM/dd", "yyyy/MM/dd", "MMddyy", "MMddyyyy", "MM/dd/yy", "MM/dd/yyyy", "MMM-dd-yy", "MMM-dd-yyyy", "yyyy-MM-dd"})
        Me.cb_DateFormat.Location = New System.Drawing.Point(162, 250)
        Me.cb_DateFormat.Name = "cb_DateFormat"
        Me.cb_DateFormat.Size = New System.Drawing.Size(195, 21)
        Me.cb_DateFormat.TabIndex = 15
        '
        'txt_dateFormat
        '
        Me.txt_dateFormat.Location = New System.Drawing.Point(331, 349)
        Me.txt_dateFormat.Name = "txt_dateFormat"
        Me.txt_dateFormat.Size = New System.Drawing.Size(26, 20)
        Me.txt_dateFormat.TabIndex = 14
        Me.txt_dateFormat.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(298, 356)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 13)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Date Format :"
        Me.Label4.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(50, 294)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Example Output :"
        '
        'lbl_dateMask
        '
        Me.lbl_dateMask.AutoSize = True
        Me.lbl_dateMask.Location = New System.Drawing.Point(53, 97)
        Me.lbl_dateMask.Name = "lbl_dateMask"
        Me.lbl_dateMask.Size = New System.Drawing.Size(64, 17)
        Me.lbl_dateMask.TabIndex = 9
        Me.lbl_dateMask.Text = "Date Mask :"
        Me.lbl_dateMask.UseCompatibleTextRendering = True
        Me.lbl_dateMask.Visible = False
        '
        'lbl_ExampleInput
        '
        Me.lbl_ExampleInput.AutoSize = True
        Me.lbl_ExampleInput.Location = New System.Drawing.Point(159, 68)
        Me.lbl_ExampleInput.Name = "lbl_ExampleInput"
        Me.lbl_ExampleInput.Size = New System.Drawing.Size(0, 13)
        Me.lbl_ExampleInput.TabIndex = 8
        Me.lbl_ExampleInput.Visible = False
        '
        'lbl_labelExInput
        '
        Me.lbl_labelExInput.AutoSize = True
        Me.lbl_labelExInput.Location = New System.Drawing.Point(52, 68)
        Me.lbl_labelExInput.Name = "lbl_labelExInput"
        Me.lbl_labelExInput.Size = New System.Drawing.Size(80, 13)
        Me.lbl_labelExInput.TabIndex = 7
        Me.lbl_labelExInput.Text = "Example Input :"
        Me.lbl_labelExInput.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(52, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Select Column :"
        '
        'Cbo_Date
        '
        Me.Cbo_Date.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Date.FormattingEnabled = True
        Me.Cbo_Date.Location = New System.Drawing.Point(162, 31)
        Me.Cbo_Date.Name = "Cbo_Date"
        Me.Cbo_Date.Size = New System.Drawing.Size(195, 21)
        Me.Cbo_Date.TabIndex = 0
        '
        'txt_op
        '
        Me.txt_op.Location = New System.Drawing.Point(162, 291)
        Me.txt_op.Name = "txt_op"
        Me.txt_op.ReadOnly = True
        Me.txt_op.Size = New System.Drawing.Size(195, 20)
        Me.txt_op.TabIndex = 12
        '
        'txt_DateMask
        '
        Me.txt_DateMask.Location = New System.Drawing.Point(162, 94)
        Me.txt_DateMask.Name = "txt_DateMask"
        Me.txt_DateMask.Size = New System.Drawing.Size(145, 20)
        Me.txt_DateMask.TabIndex = 10
        Me.txt_DateMask.Visible = False
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(0, 478)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Help.TabIndex = 6
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(313, 478)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 5
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Enabled = False
        Me.Btn_OK.Location = New System.Drawing.Point(232, 478)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.Btn_OK.TabIndex = 4
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Rb_AddNewColumn
        '
        Me.Rb_AddNewColumn.AutoSize = True
        Me.Rb_AddNewColumn.Checked = True
        Me.Rb_AddNewColumn.Location = New System.Drawing.Point(98, 422)
        Me.Rb_AddNewColumn.Name = "Rb_AddNewColumn"
        Me.Rb_AddNewColumn.Size = New System.Drawing.Size(107, 17)
        Me.Rb_AddNewColumn.TabIndex = 3
        Me.Rb_AddNewColumn.TabStop = True
        Me.Rb_AddNewColumn.Text = "Add New Column"
        Me.Rb_AddNewColumn.UseVisualStyleBackColor = True
        '
        'Rb_ReplaceColumn
        '
        Me.Rb_ReplaceColumn.AutoSize = True
        Me.Rb_ReplaceColumn.Location = New System.Drawing.Point(98, 447)
        Me.Rb_ReplaceColumn.Name = "Rb_ReplaceColumn"
        Me.Rb_ReplaceColumn.Size = New System.Drawing.Size(205, 17)
        Me.Rb_ReplaceColumn.TabIndex = 2
        Me.Rb_ReplaceColumn.Text = "Convert and Replace in Same Column"
        Me.Rb_ReplaceColumn.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Rb_FixDate)
        Me.GroupBox2.Controls.Add(Me.Rb_MSPFormat)
        Me.GroupBox2.Controls.Add(Me.rb_UnrecognisedFormat)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(382, 53)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Format Type :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(22, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "STEP 1:"
        '
        'Rb_FixDate
        '
        Me.Rb_FixDate.AutoSize = True
        Me.Rb_FixDate.Checked = True
        Me.Rb_FixDate.Location = New System.Drawing.Point(80, 22)
        Me.Rb_FixDate.Name = "Rb_FixDate"
        Me.Rb_FixDate.Size = New System.Drawing.Size(64, 17)
        Me.Rb_FixDate.TabIndex = 2
        Me.Rb_FixDate.TabStop = True
        Me.Rb_FixDate.Text = "Fix Date"
        Me.Rb_FixDate.UseVisualStyleBackColor = True
        '
        'Rb_MSPFormat
        '
        Me.Rb_MSPFormat.AutoSize = True
        Me.Rb_MSPFormat.Location = New System.Drawing.Point(283, 22)
        Me.Rb_MSPFormat.Name = "Rb_MSPFormat"
        Me.Rb_MSPFormat.Size = New System.Drawing.Size(80, 17)
        Me.Rb_MSPFormat.TabIndex = 1
        Me.Rb_MSPFormat.Text = "MSP format"
        Me.Rb_MSPFormat.UseVisualStyleBackColor = True
        '
        'rb_UnrecognisedFormat
        '
        Me.rb_UnrecognisedFormat.AutoSize = True
        Me.rb_UnrecognisedFormat.Location = New System.Drawing.Point(162, 22)
        Me.rb_UnrecognisedFormat.Name = "rb_UnrecognisedFormat"
        Me.rb_UnrecognisedFormat.Size = New System.Drawing.Size(95, 17)
        Me.rb_UnrecognisedFormat.TabIndex = 0
        Me.rb_UnrecognisedFormat.Text = "Custom Format"
        Me.rb_UnrecognisedFormat.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(28, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 43
        Me.Label3.Text = "STEP 2:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(28, 424)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 44
        Me.Label6.Text = "STEP 3:"
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(81, 478)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 45
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_FixDates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(392, 505)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Rb_ReplaceColumn)
        Me.Controls.Add(Me.Rb_AddNewColumn)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_FixDates"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fix Date(s)"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_op As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt_DateMask As System.Windows.Forms.TextBox
    Friend WithEvents lbl_dateMask As System.Windows.Forms.Label
    Friend WithEvents lbl_ExampleInput As System.Windows.Forms.Label
    Friend WithEvents lbl_labelExInput As System.Windows.Forms.Label
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Rb_AddNewColumn As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ReplaceColumn As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Date As System.Windows.Forms.ComboBox
    Friend WithEvents txt_dateFormat As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cb_DateFormat As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_YearTo As System.Windows.Forms.Label
    Friend WithEvents lbl_monthTo As System.Windows.Forms.Label
    Friend WithEvents lbl_dayto As System.Windows.Forms.Label
    Friend WithEvents txt_YearTo As System.Windows.Forms.TextBox
    Friend WithEvents txt_YearFrom As System.Windows.Forms.TextBox
    Friend WithEvents txt_MonthTo As System.Windows.Forms.TextBox
    Friend WithEvents txt_MonthFrom As System.Windows.Forms.TextBox
    Friend WithEvents txt_DayTo As System.Windows.Forms.TextBox
    Friend WithEvents txt_DayFrom As System.Windows.Forms.TextBox
    Friend WithEvents lbl_day As System.Windows.Forms.Label
    Friend WithEvents lbl_month As System.Windows.Forms.Label
    Friend WithEvents lbl_Year As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chk_DayInseperateColumn As System.Windows.Forms.CheckBox

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_MSPFormat As System.Windows.Forms.RadioButton
    Friend WithEvents rb_UnrecognisedFormat As System.Windows.Forms.RadioButton
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Rb_FixDate As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
