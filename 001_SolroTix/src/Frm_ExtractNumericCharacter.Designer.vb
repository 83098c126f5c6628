<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_ExtractNumericCharacter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ExtractNumericCharacter))
        Me.Grp_SelectExtractOption = New System.Windows.Forms.GroupBox()
        Me.Rb_ExtractDate = New System.Windows.Forms.RadioButton()
        Me.Rb_ExtractCharacter = New System.Windows.Forms.RadioButton()
        Me.Rb_ExtractNumeric = New System.Windows.Forms.RadioButton()
        Me.Grp_SelectFields = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_SelectFlds = New System.Windows.Forms.CheckedListBox()
        Me.Grp_DisplayResultsIn = New System.Windows.Forms.GroupBox()
        Me.Rb_NewColumn = New System.Windows.Forms.RadioButton()
        Me.Rb_SamePlace = New System.Windows.Forms.RadioButton()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Grp_SelectDateFld = New System.Windows.Forms.GroupBox()
        Me.txt_dateFormat = New System.Windows.Forms.TextBox()
        Me.txt_op = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Cbo_Date = New System.Windows.Forms.ComboBox()
        Me.cb_DateFormat = New System.Windows.Forms.ComboBox()
        Me.txt_DateMask = New System.Windows.Forms.TextBox()
        Me.lbl_Year = New System.Windows.Forms.Label()
        Me.lbl_dateMask = New System.Windows.Forms.Label()
        Me.lbl_month = New System.Windows.Forms.Label()
        Me.lbl_ExampleInput = New System.Windows.Forms.Label()
        Me.lbl_day = New System.Windows.Forms.Label()
        Me.lbl_YearTo = New System.Windows.Forms.Label()
        Me.lbl_labelExInput = New System.Windows.Forms.Label()
        Me.txt_DayFrom = New System.Windows.Forms.TextBox()
        Me.lbl_monthTo = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_DayTo = New System.Windows.Forms.TextBox()
        Me.lbl_dayto = New System.Windows.Forms.Label()
        Me.txt_MonthFrom = New System.Windows.Forms.TextBox()
        Me.txt_MonthTo = New System.Windows.Forms.TextBox()
        Me.txt_YearTo = New System.Windows.Forms.TextBox()
        Me.txt_YearFrom = New System.Windows.Forms.TextBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Grp_SelectExtractOption.SuspendLayout()
        Me.Grp_SelectFields.SuspendLayout()
        Me.Grp_DisplayResultsIn.SuspendLayout()
        Me.Grp_SelectDateFld.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Grp_SelectExtractOption
        '
        Me.Grp_SelectExtractOption.Controls.Add(Me.Rb_ExtractDate)
        Me.Grp_SelectExtractOption.Controls.Add(Me.Rb_ExtractCharacter)
        Me.Grp_SelectExtractOption.Controls.Add(Me.Rb_ExtractNumeric)
        Me.Grp_SelectExtractOption.Location = New System.Drawing.Point(7, 10)
        Me.Grp_SelectExtractOption.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Grp_SelectExtractOption.Name = "Grp_SelectExtractOption"
        Me.Grp_SelectExtractOption.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Grp_SelectExtractOption.Size = New System.Drawing.Size(401, 57)
        Me.Grp_SelectExtractOption.TabIndex = 0
        Me.Grp_SelectExtractOption.TabStop = False
        Me.Grp_SelectExtractOption.Text = "Select Option to Extract Only :"
        '
        'Rb_ExtractDate
        '
        Me.Rb_ExtractDate.AutoSize = True
        Me.Rb_ExtractDate.Location = New System.Drawing.Point(310, 25)
        Me.Rb_ExtractDate.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Rb_ExtractDate.Name = "Rb_ExtractDate"
        Me.Rb_ExtractDate.Size = New System.Drawing.Size(48, 17)
        Me.Rb_ExtractDate.TabIndex = 2
        Me.Rb_ExtractDate.TabStop = True
        Me.Rb_ExtractDate.Text = "Date"
        Me.Rb_ExtractDate.UseVisualStyleBackColor = True
        '
        'Rb_ExtractCharacter
        '
        Me.Rb_ExtractCharacter.AutoSize = True
        Me.Rb_ExtractCharacter.Location = New System.Drawing.Point(188, 26)
        Me.Rb_ExtractCharacter.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Rb_ExtractCharacter.Name = "Rb_ExtractCharacter"
        Me.Rb_ExtractCharacter.Size = New System.Drawing.Size(71, 17)
        Me.Rb_ExtractCharacter.TabIndex = 1
        Me.Rb_ExtractCharacter.Text = "Character"
        Me.Rb_ExtractCharacter.UseVisualStyleBackColor = True
        '
        'Rb_ExtractNumeric
        '
        Me.Rb_ExtractNumeric.AutoSize = True
        Me.Rb_ExtractNumeric.Checked = True
        Me.Rb_ExtractNumeric.Location = New System.Drawing.Point(77, 26)
        Me.Rb_ExtractNumeric.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Rb_ExtractNumeric.Name = "Rb_ExtractNumeric"
        Me.Rb_ExtractNumeric.Size = New System.Drawing.Size(64, 17)
        Me.Rb_ExtractNumeric.TabIndex = 0
        Me.Rb_ExtractNumeric.TabStop = True
        Me.Rb_ExtractNumeric.Text = "Numeric"
        Me.Rb_ExtractNumeric.UseVisualStyleBackColor = True
        '
        'Grp_SelectFields
        '
        Me.Grp_SelectFields.Controls.Add(Me.Chk_SelectAll)
        Me.Grp_SelectFields.Controls.Add(Me.Chk_SelectFlds)
        Me.Grp_SelectFields.Location = New System.Drawing.Point(7, 72)
        Me.Grp_SelectFields.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Grp_SelectFields.Name = "Grp_SelectFields"
        Me.Grp_SelectFields.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Grp_SelectFields.Size = New System.Drawing.Size(401, 268)
        Me.Grp_SelectFields.TabIndex = 1
        Me.Grp_SelectFields.TabStop = False
        Me.Grp_SelectFields.Text = "Select Fields :"
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(77, 233)
        Me.Chk_SelectAll.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 1
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_SelectFlds
        '
        Me.Chk_SelectFlds.CheckOnClick = True
        Me.Chk_SelectFlds.FormattingEnabled = True
        Me.Chk_SelectFlds.Location = New System.Drawing.Point(77, 31)
        Me.Chk_SelectFlds.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Chk_SelectFlds.Name = "Chk_SelectFlds"
        Me.Chk_SelectFlds.Size = New System.Drawing.Size(278, 184)
        Me.Chk_SelectFlds.TabIndex = 0
        '
        'Grp_DisplayResultsIn
        '
        Me.Grp_DisplayResultsIn.Controls.Add(Me.Rb_NewColumn)
        Me.Grp_DisplayResultsIn.Controls.Add(Me.Rb_SamePlace)
        Me.Grp_DisplayResultsIn.Location = New System.Drawing.Point(7, 344)
        Me.Grp_DisplayResultsIn.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Grp_DisplayResultsIn.Name = "Grp_DisplayResultsIn"
        Me.Grp_DisplayResultsIn.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Grp_DisplayResultsIn.Size = New System.Drawing.Size(401, 56)
        Me.Grp_DisplayResultsIn.TabIndex = 2
        Me.Grp_DisplayResultsIn.TabStop = False
        Me.Grp_DisplayResultsIn.Text = "Display Results In :"
        '
        'Rb_NewColumn
        '
        Me.Rb_NewColumn.AutoSize = True
        Me.Rb_NewColumn.Location = New System.Drawing.Point(217, 26)
        Me.Rb_NewColumn.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Rb_NewColumn.Name = "Rb_NewColumn"
        Me.Rb_NewColumn.Size = New System.Drawing.Size(85, 17)
        Me.Rb_NewColumn.TabIndex = 1
        Me.Rb_NewColumn.Text = "New Column"
        Me.Rb_NewColumn.UseVisualStyleBackColor = True
        '
        'Rb_SamePlace
        '
        Me.Rb_SamePlace.AutoSize = True
        Me.Rb_SamePlace.Checked = True
        Me.Rb_SamePlace.Location = New System.Drawing.Point(77, 26)
        Me.Rb_SamePlace.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Rb_SamePlace.Name = "Rb_SamePlace"
        Me.Rb_SamePlace.Size = New System.Drawing.Size(90, 17)
        Me.Rb_SamePlace.TabIndex = 0
        Me.Rb_SamePlace.TabStop = True
        Me.Rb_SamePlace.Text = "Same Column"
        Me.Rb_SamePlace.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(272, 406)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(65, 23)
        Me.Btn_OK.TabIndex = 115
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(7, 406)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Help.TabIndex = 117
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(344, 406)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Cancel.TabIndex = 116
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(79, 406)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(65, 23)
        Me.Btn_QuickTip.TabIndex = 118
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Grp_SelectDateFld
        '
        Me.Grp_SelectDateFld.Controls.Add(Me.txt_dateFormat)
        Me.Grp_SelectDateFld.Controls.Add(Me.txt_op)
        Me.Grp_SelectDateFld.Controls.Add(Me.Label12)
        Me.Grp_SelectDateFld.Controls.Add(Me.Label5)
        Me.Grp_SelectDateFld.Controls.Add(Me.Cbo_Date)
        Me.Grp_SelectDateFld.Controls.Add(Me.cb_DateFormat)
        Me.Grp_SelectDateFld.Controls.Add(Me.txt_DateMask)
        Me.Grp_SelectDateFld.Controls.Add(Me.lbl_Year)
        Me.Grp_SelectDateFld.Controls.Add(Me.lbl_dateMask)
        Me.Grp_SelectDateFld.Controls.Add(Me.lbl_month)
        Me.Grp_SelectDateFld.Controls.Add(Me.lbl_ExampleInput)
        Me.Grp_SelectDateFld.Controls.Add(Me.lbl_day)
        Me.Grp_SelectDateFld.Controls.Add(Me.lbl_YearTo)
        Me.Grp_SelectDateFld.Controls.Add(Me.lbl_labelExInput)
        Me.Grp_SelectDateFld.Controls.Add(Me.txt_DayFrom)
        Me.Grp_SelectDateFld.Controls.Add(Me.lbl_monthTo)
        Me.Grp_SelectDateFld.Controls.Add(Me.Label1)
        Me.Grp_SelectDateFld.Controls.Add(Me.txt_DayTo)
        Me.Grp_SelectDateFld.Controls.Add(Me.lbl_dayto)
        Me.Grp_SelectDateFld.Controls.Add(Me.txt_MonthFrom)
        Me.Grp_SelectDateFld.Controls.Add(Me.txt_MonthTo)
        Me.Grp_SelectDateFld.Controls.Add(Me.txt_YearTo)
        Me.Grp_SelectDateFld.Controls.Add(Me.txt_YearFrom)
        Me.Grp_SelectDateFld.Location = New System.Drawing.Point(7, 72)
        Me.Grp_SelectDateFld.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Grp_SelectDateFld.Name = "Grp_SelectDateFld"
        Me.Grp_SelectDateFld.Padding = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Grp_SelectDateFld.Size = New System.Drawing.Size(401, 268)
        Me.Grp_SelectDateFld.TabIndex = 119
        Me.Grp_SelectDateFld.TabStop = False
        Me.Grp_SelectDateFld.Text = "Select Date Fields :"
        '
        'txt_dateFormat
        '
        Me.txt_dateFormat.Location = New System.Drawing.Point(310, 182)
        Me.txt_dateFormat.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txt_dateFormat.Name = "txt_dateFormat"
        Me.txt_dateFormat.Size = New System.Drawing.Size(76, 20)
        Me.txt_dateFormat.TabIndex = 52
        Me.txt_dateFormat.Visible = False
        '
        'txt_op
        '
        Me.txt_op.Location = New System.Drawing.Point(146, 244)
        Me.txt_op.Name = "txt_op"
        Me.txt_op.ReadOnly = True
        Me.txt_op.Size = New System.Drawing.Size(212, 20)
        Me.txt_op.TabIndex = 37
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(20, 212)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(94, 13)
        Me.Label12.TabIndex = 51
        Me.Label12.Text = "Format to Display :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(28, 244)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 13)
        Me.Label5.TabIndex = 36
        Me.Label5.Text = "Example Output :"
        '
        'Cbo_Date
        '
        Me.Cbo_Date.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Date.FormattingEnabled = True
        Me.Cbo_Date.Location = New System.Drawing.Point(146, 21)
        Me.Cbo_Date.Name = "Cbo_Date"
        Me.Cbo_Date.Size = New System.Drawing.Size(212, 21)
        Me.Cbo_Date.TabIndex = 30
        '
        'cb_DateFormat
        '
        Me.cb_DateFormat.FormattingEnabled = True
        Me.cb_DateFormat.Items.AddRange(New Object() {"------Select Date Format------", "dd/MM/yy", "dd/MM/yyyy", "d/M/yy", "d/M/yyyy", "dd-MM-yy", "dd-MM-yyyy", "dd-MMM-yy", "dd-MMM-yyyy", "ddMMMyy", "ddMMMyyyy", "dMMMyy", "dMMMyyyy", "d-MMM-yy", "d-MMM-yyyy", "d-MMMM-yy", "d-MMMM-yyyy", "yyMMdd", "yyyyMMdd", "yy/MM/dd", "yyyy/MM/dd", "MMddyy", "MMddyyyy", "MM/dd/yy", "MM/dd/yyyy", "MMM-dd-yy", "MMM-dd-yyyy", "yyyy-MM-dd"})
        Me.cb_DateFormat.Location = New System.Drawing.Point(146, 212)
        Me.cb_DateFormat.Name = "cb_DateFormat"
        Me.cb_DateFormat.Size = New System.Drawing.Size(212, 21)
        Me.cb_DateFormat.TabIndex = 38
        '
        'txt_DateMask
        '
        Me.txt_DateMask.Location = New System.Drawing.Point(146, 88)
        Me.txt_DateMask.Name = "txt_DateMask"
        Me.txt_DateMask.Size = New System.Drawing.Size(212, 20)
        Me.txt_DateMask.TabIndex = 35
        '
        'lbl_Year
        '
        Me.lbl_Year.AutoSize = True
        Me.lbl_Year.Location = New System.Drawing.Point(80, 182)
        Me.lbl_Year.Name = "lbl_Year"
        Me.lbl_Year.Size = New System.Drawing.Size(35, 13)
        Me.lbl_Year.TabIndex = 39
        Me.lbl_Year.Text = "Year :"
        '
        'lbl_dateMask
        '
        Me.lbl_dateMask.AutoSize = True
        Me.lbl_dateMask.Location = New System.Drawing.Point(58, 88)
        Me.lbl_dateMask.Name = "lbl_dateMask"
        Me.lbl_dateMask.Size = New System.Drawing.Size(64, 17)
        Me.lbl_dateMask.TabIndex = 34
        Me.lbl_dateMask.Text = "Date Mask :"
        Me.lbl_dateMask.UseCompatibleTextRendering = True
        '
        'lbl_month
        '
        Me.lbl_month.AutoSize = True
        Me.lbl_month.Location = New System.Drawing.Point(74, 151)
        Me.lbl_month.Name = "lbl_month"
        Me.lbl_month.Size = New System.Drawing.Size(43, 13)
        Me.lbl_month.TabIndex = 40
        Me.lbl_month.Text = "Month :"
        '
        'lbl_ExampleInput
        '
        Me.lbl_ExampleInput.AutoSize = True
        Me.lbl_ExampleInput.Location = New System.Drawing.Point(143, 56)
        Me.lbl_ExampleInput.Name = "lbl_ExampleInput"
        Me.lbl_ExampleInput.Size = New System.Drawing.Size(0, 13)
        Me.lbl_ExampleInput.TabIndex = 33
        '
        'lbl_day
        '
        Me.lbl_day.AutoSize = True
        Me.lbl_day.Location = New System.Drawing.Point(84, 119)
        Me.lbl_day.Name = "lbl_day"
        Me.lbl_day.Size = New System.Drawing.Size(32, 13)
        Me.lbl_day.TabIndex = 41
        Me.lbl_day.Text = "Day :"
        '
        'lbl_YearTo
        '
        Me.lbl_YearTo.AutoSize = True
        Me.lbl_YearTo.Location = New System.Drawing.Point(211, 184)
        Me.lbl_YearTo.Name = "lbl_YearTo"
        Me.lbl_YearTo.Size = New System.Drawing.Size(16, 13)
        Me.lbl_YearTo.TabIndex = 50
        Me.lbl_YearTo.Text = "to"
        '
        'lbl_labelExInput
        '
        Me.lbl_labelExInput.AutoSize = True
        Me.lbl_labelExInput.Location = New System.Drawing.Point(37, 56)
        Me.lbl_labelExInput.Name = "lbl_labelExInput"
        Me.lbl_labelExInput.Size = New System.Drawing.Size(80, 13)
        Me.lbl_labelExInput.TabIndex = 32
        Me.lbl_labelExInput.Text = "Example Input :"
        '
        'txt_DayFrom
        '
        Me.txt_DayFrom.Location = New System.Drawing.Point(146, 117)
        Me.txt_DayFrom.Name = "txt_DayFrom"
        Me.txt_DayFrom.Size = New System.Drawing.Size(49, 20)
        Me.txt_DayFrom.TabIndex = 42
        '
        'lbl_monthTo
        '
        Me.lbl_monthTo.AutoSize = True
        Me.lbl_monthTo.Location = New System.Drawing.Point(211, 154)
        Me.lbl_monthTo.Name = "lbl_monthTo"
        Me.lbl_monthTo.Size = New System.Drawing.Size(19, 13)
        Me.lbl_monthTo.TabIndex = 49
        Me.lbl_monthTo.Text = "to "
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(35, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 13)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "Select Column :"
        '
        'txt_DayTo
        '
        Me.txt_DayTo.Location = New System.Drawing.Point(242, 117)
        Me.txt_DayTo.Name = "txt_DayTo"
        Me.txt_DayTo.Size = New System.Drawing.Size(49, 20)
        Me.txt_DayTo.TabIndex = 43
        '
        'lbl_dayto
        '
        Me.lbl_dayto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lbl_dayto.AutoSize = True
        Me.lbl_dayto.Location = New System.Drawing.Point(211, 119)
        Me.lbl_dayto.Name = "lbl_dayto"
        Me.lbl_dayto.Size = New System.Drawing.Size(16, 13)
        Me.lbl_dayto.TabIndex = 48
        Me.lbl_dayto.Text = "to"
        '
        'txt_MonthFrom
        '
        Me.txt_MonthFrom.Location = New System.Drawing.Point(146, 151)
        Me.txt_MonthFrom.Name = "txt_MonthFrom"
        Me.txt_MonthFrom.Size = New System.Drawing.Size(49, 20)
        Me.txt_MonthFrom.TabIndex = 44
        '
        'txt_MonthTo
        '
        Me.txt_MonthTo.Location = New System.Drawing.Point(242, 151)
        Me.txt_MonthTo.Name = "txt_MonthTo"
        Me.txt_MonthTo.Size = New System.Drawing.Size(49, 20)
        Me.txt_MonthTo.TabIndex = 45
        '
        'txt_YearTo
        '
        Me.txt_YearTo.Location = New System.Drawing.Point(242, 182)
        Me.txt_YearTo.Name = "txt_YearTo"
        Me.txt_YearTo.Size = New System.Drawing.Size(49, 20)
        Me.txt_YearTo.TabIndex = 47
        '
        'txt_YearFrom
        '
        Me.txt_YearFrom.Location = New System.Drawing.Point(146, 182)
        Me.txt_YearFrom.Name = "txt_YearFrom"
        Me.txt_YearFrom.Size = New System.Drawing.Size(49, 20)
        Me.txt_YearFrom.TabIndex = 46
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Frm_ExtractNumericCharacter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(414, 433)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Grp_DisplayResultsIn)
        Me.Controls.Add(Me.Grp_SelectExtractOption)
        Me.Controls.Add(Me.Grp_SelectDateFld)
        Me.Controls.Add(Me.Grp_SelectFields)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_ExtractNumericCharacter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Extract Specific Data Type"
        Me.Grp_SelectExtractOption.ResumeLayout(False)
        Me.Grp_SelectExtractOption.PerformLayout()
        Me.Grp_SelectFields.ResumeLayout(False)
        Me.Grp_SelectFields.PerformLayout()
        Me.Grp_DisplayResultsIn.ResumeLayout(False)
        Me.Grp_DisplayResultsIn.PerformLayout()
        Me.Grp_SelectDateFld.ResumeLayout(False)
        Me.Grp_SelectDateFld.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Grp_SelectExtractOption As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExtractCharacter As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ExtractNumeric As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_SelectFields As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SelectFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Grp_DisplayResultsIn As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_NewColumn As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SamePlace As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Rb_ExtractDate As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_SelectDateFld As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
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
    Friend WithEvents cb_DateFormat As System.Windows.Forms.ComboBox
    Friend WithEvents txt_op As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt_DateMask As System.Windows.Forms.TextBox
    Friend WithEvents lbl_dateMask As System.Windows.Forms.Label
    Friend WithEvents lbl_ExampleInput As System.Windows.Forms.Label
    Friend WithEvents lbl_labelExInput As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Date As System.Windows.Forms.ComboBox
    Friend WithEvents txt_dateFormat As System.Windows.Forms.TextBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
End Class
