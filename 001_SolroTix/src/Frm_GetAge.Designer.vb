<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_GetAge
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_GetAge))
        Me.Grp_SingleFld = New System.Windows.Forms.GroupBox()
        Me.lbl_SelectDate = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Dtp_SelectDate = New System.Windows.Forms.DateTimePicker()
        Me.rb_selectedDate = New System.Windows.Forms.RadioButton()
        Me.rb_CurrentDate = New System.Windows.Forms.RadioButton()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Chk_Year = New System.Windows.Forms.CheckBox()
        Me.Chk_Month = New System.Windows.Forms.CheckBox()
        Me.Chk_Day = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.rb_ymd = New System.Windows.Forms.RadioButton()
        Me.rb_Years = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cb_DateCol = New System.Windows.Forms.ComboBox()
        Me.Chk_IdentifyMinor = New System.Windows.Forms.CheckBox()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Txt_Minor = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Rb_TwoField = New System.Windows.Forms.RadioButton()
        Me.Rb_SingleFld = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Cbo_SecondaryDateFld = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Grp_TwoFlds = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Txt_TF_IncVal = New System.Windows.Forms.TextBox()
        Me.Txt_TF_MaxVal = New System.Windows.Forms.TextBox()
        Me.Txt_TF_MinVal = New System.Windows.Forms.TextBox()
        Me.Grp_SingleFld.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Grp_TwoFlds.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grp_SingleFld
        '
        Me.Grp_SingleFld.Controls.Add(Me.lbl_SelectDate)
        Me.Grp_SingleFld.Controls.Add(Me.Label4)
        Me.Grp_SingleFld.Controls.Add(Me.Dtp_SelectDate)
        Me.Grp_SingleFld.Controls.Add(Me.rb_selectedDate)
        Me.Grp_SingleFld.Controls.Add(Me.rb_CurrentDate)
        Me.Grp_SingleFld.Location = New System.Drawing.Point(6, 114)
        Me.Grp_SingleFld.Name = "Grp_SingleFld"
        Me.Grp_SingleFld.Size = New System.Drawing.Size(346, 73)
        Me.Grp_SingleFld.TabIndex = 17
        Me.Grp_SingleFld.TabStop = False
        Me.Grp_SingleFld.Text = "Based On :"
        '
        'lbl_SelectDate
        '
        Me.lbl_SelectDate.AutoSize = True
        Me.lbl_SelectDate.Location = New System.Drawing.Point(12, 43)
        Me.lbl_SelectDate.Name = "lbl_SelectDate"
        Me.lbl_SelectDate.Size = New System.Drawing.Size(69, 13)
        Me.lbl_SelectDate.TabIndex = 7
        Me.lbl_SelectDate.Text = "Select Date :"
        Me.lbl_SelectDate.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(86, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 76
        Me.Label4.Text = "STEP 3:"
        '
        'Dtp_SelectDate
        '
        Me.Dtp_SelectDate.Location = New System.Drawing.Point(99, 43)
        Me.Dtp_SelectDate.Name = "Dtp_SelectDate"
        Me.Dtp_SelectDate.Size = New System.Drawing.Size(185, 20)
        Me.Dtp_SelectDate.TabIndex = 6
        Me.Dtp_SelectDate.Visible = False
        '
        'rb_selectedDate
        '
        Me.rb_selectedDate.AutoSize = True
        Me.rb_selectedDate.Location = New System.Drawing.Point(213, 19)
        Me.rb_selectedDate.Name = "rb_selectedDate"
        Me.rb_selectedDate.Size = New System.Drawing.Size(93, 17)
        Me.rb_selectedDate.TabIndex = 5
        Me.rb_selectedDate.Text = "Selected Date"
        Me.rb_selectedDate.UseVisualStyleBackColor = True
        '
        'rb_CurrentDate
        '
        Me.rb_CurrentDate.AutoSize = True
        Me.rb_CurrentDate.Checked = True
        Me.rb_CurrentDate.Location = New System.Drawing.Point(97, 19)
        Me.rb_CurrentDate.Name = "rb_CurrentDate"
        Me.rb_CurrentDate.Size = New System.Drawing.Size(85, 17)
        Me.rb_CurrentDate.TabIndex = 4
        Me.rb_CurrentDate.TabStop = True
        Me.rb_CurrentDate.Text = "Current Date"
        Me.rb_CurrentDate.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(6, 301)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Help.TabIndex = 16
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(277, 301)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 15
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(196, 301)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.Btn_OK.TabIndex = 14
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Chk_Year)
        Me.GroupBox2.Controls.Add(Me.Chk_Month)
        Me.GroupBox2.Controls.Add(Me.Chk_Day)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 193)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(346, 55)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Result In :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(86, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 77
        Me.Label5.Text = "STEP 4:"
        '
        'Chk_Year
        '
        Me.Chk_Year.AutoSize = True
        Me.Chk_Year.Location = New System.Drawing.Point(99, 21)
        Me.Chk_Year.Name = "Chk_Year"
        Me.Chk_Year.Size = New System.Drawing.Size(53, 17)
        Me.Chk_Year.TabIndex = 19
        Me.Chk_Year.Text = "Years"
        Me.Chk_Year.UseVisualStyleBackColor = True
        '
        'Chk_Month
        '
        Me.Chk_Month.AutoSize = True
        Me.Chk_Month.Location = New System.Drawing.Point(171, 20)
        Me.Chk_Month.Name = "Chk_Month"
        Me.Chk_Month.Size = New System.Drawing.Size(61, 17)
        Me.Chk_Month.TabIndex = 20
        Me.Chk_Month.Text = "Months"
        Me.Chk_Month.UseVisualStyleBackColor = True
        '
        'Chk_Day
        '
        Me.Chk_Day.AutoSize = True
        Me.Chk_Day.Location = New System.Drawing.Point(256, 21)
        Me.Chk_Day.Name = "Chk_Day"
        Me.Chk_Day.Size = New System.Drawing.Size(50, 17)
        Me.Chk_Day.TabIndex = 21
        Me.Chk_Day.Text = "Days"
        Me.Chk_Day.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.RadioButton1)
        Me.GroupBox4.Controls.Add(Me.RadioButton2)
        Me.GroupBox4.Location = New System.Drawing.Point(1, 61)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(290, 55)
        Me.GroupBox4.TabIndex = 11
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Result In :"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(114, 19)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(112, 17)
        Me.RadioButton1.TabIndex = 5
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Years,Month,Days"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(17, 19)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(52, 17)
        Me.RadioButton2.TabIndex = 4
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Years"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'rb_ymd
        '
        Me.rb_ymd.AutoSize = True
        Me.rb_ymd.Location = New System.Drawing.Point(137, 253)
        Me.rb_ymd.Name = "rb_ymd"
        Me.rb_ymd.Size = New System.Drawing.Size(112, 17)
        Me.rb_ymd.TabIndex = 5
        Me.rb_ymd.TabStop = True
        Me.rb_ymd.Text = "Years,Month,Days"
        Me.rb_ymd.UseVisualStyleBackColor = True
        Me.rb_ymd.Visible = False
        '
        'rb_Years
        '
        Me.rb_Years.AutoSize = True
        Me.rb_Years.Location = New System.Drawing.Point(272, 253)
        Me.rb_Years.Name = "rb_Years"
        Me.rb_Years.Size = New System.Drawing.Size(52, 17)
        Me.rb_Years.TabIndex = 4
        Me.rb_Years.TabStop = True
        Me.rb_Years.Text = "Years"
        Me.rb_Years.UseVisualStyleBackColor = True
        Me.rb_Years.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "1. Primary Date Field :"
        '
        'cb_DateCol
        '
        Me.cb_DateCol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_DateCol.FormattingEnabled = True
        Me.cb_DateCol.Location = New System.Drawing.Point(147, 19)
        Me.cb_DateCol.Name = "cb_DateCol"
        Me.cb_DateCol.Size = New System.Drawing.Size(193, 21)
        Me.cb_DateCol.TabIndex = 11
        '
        'Chk_IdentifyMinor
        '
        Me.Chk_IdentifyMinor.AutoSize = True
        Me.Chk_IdentifyMinor.Location = New System.Drawing.Point(7, 276)
        Me.Chk_IdentifyMinor.Name = "Chk_IdentifyMinor"
        Me.Chk_IdentifyMinor.Size = New System.Drawing.Size(125, 17)
        Me.Chk_IdentifyMinor.TabIndex = 18
        Me.Chk_IdentifyMinor.Text = "Identify Minor (Years)"
        Me.Chk_IdentifyMinor.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(7, 253)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 19
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(86, 1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 75
        Me.Label2.Text = "STEP 2:"
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(87, 301)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 76
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Txt_Minor
        '
        Me.Txt_Minor.Location = New System.Drawing.Point(137, 276)
        Me.Txt_Minor.Name = "Txt_Minor"
        Me.Txt_Minor.Size = New System.Drawing.Size(36, 20)
        Me.Txt_Minor.TabIndex = 77
        Me.Txt_Minor.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rb_TwoField)
        Me.GroupBox1.Controls.Add(Me.Rb_SingleFld)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(346, 43)
        Me.GroupBox1.TabIndex = 78
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Option :"
        '
        'Rb_TwoField
        '
        Me.Rb_TwoField.AutoSize = True
        Me.Rb_TwoField.Location = New System.Drawing.Point(213, 17)
        Me.Rb_TwoField.Name = "Rb_TwoField"
        Me.Rb_TwoField.Size = New System.Drawing.Size(76, 17)
        Me.Rb_TwoField.TabIndex = 78
        Me.Rb_TwoField.Text = "Two Fields"
        Me.Rb_TwoField.UseVisualStyleBackColor = True
        '
        'Rb_SingleFld
        '
        Me.Rb_SingleFld.AutoSize = True
        Me.Rb_SingleFld.Checked = True
        Me.Rb_SingleFld.Location = New System.Drawing.Point(97, 17)
        Me.Rb_SingleFld.Name = "Rb_SingleFld"
        Me.Rb_SingleFld.Size = New System.Drawing.Size(79, 17)
        Me.Rb_SingleFld.TabIndex = 77
        Me.Rb_SingleFld.TabStop = True
        Me.Rb_SingleFld.Text = "Single Field"
        Me.Rb_SingleFld.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(86, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 76
        Me.Label3.Text = "STEP 1:"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.cb_DateCol)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 55)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(346, 53)
        Me.GroupBox5.TabIndex = 79
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Select Fields :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(127, 13)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "2. Secondary Date Field :"
        '
        'Cbo_SecondaryDateFld
        '
        Me.Cbo_SecondaryDateFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SecondaryDateFld.FormattingEnabled = True
        Me.Cbo_SecondaryDateFld.Location = New System.Drawing.Point(147, 27)
        Me.Cbo_SecondaryDateFld.Name = "Cbo_SecondaryDateFld"
        Me.Cbo_SecondaryDateFld.Size = New System.Drawing.Size(193, 21)
        Me.Cbo_SecondaryDateFld.TabIndex = 14
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(37, 46)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 13)
        Me.Label7.TabIndex = 80
        Me.Label7.Text = "(Subtract From 1)"
        '
        'Grp_TwoFlds
        '
        Me.Grp_TwoFlds.Controls.Add(Me.Label9)
        Me.Grp_TwoFlds.Controls.Add(Me.Label7)
        Me.Grp_TwoFlds.Controls.Add(Me.Cbo_SecondaryDateFld)
        Me.Grp_TwoFlds.Controls.Add(Me.Label6)
        Me.Grp_TwoFlds.Location = New System.Drawing.Point(6, 114)
        Me.Grp_TwoFlds.Name = "Grp_TwoFlds"
        Me.Grp_TwoFlds.Size = New System.Drawing.Size(346, 73)
        Me.Grp_TwoFlds.TabIndex = 81
        Me.Grp_TwoFlds.TabStop = False
        Me.Grp_TwoFlds.Text = "Based On :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(86, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 76
        Me.Label9.Text = "STEP 3:"
        '
        'Txt_TF_IncVal
        '
        Me.Txt_TF_IncVal.Location = New System.Drawing.Point(239, 276)
        Me.Txt_TF_IncVal.Name = "Txt_TF_IncVal"
        Me.Txt_TF_IncVal.Size = New System.Drawing.Size(32, 20)
        Me.Txt_TF_IncVal.TabIndex = 84
        Me.Txt_TF_IncVal.Text = "30"
        Me.Txt_TF_IncVal.Visible = False
        '
        'Txt_TF_MaxVal
        '
        Me.Txt_TF_MaxVal.Location = New System.Drawing.Point(207, 276)
        Me.Txt_TF_MaxVal.Name = "Txt_TF_MaxVal"
        Me.Txt_TF_MaxVal.Size = New System.Drawing.Size(26, 20)
        Me.Txt_TF_MaxVal.TabIndex = 83
        Me.Txt_TF_MaxVal.Visible = False
        '
        'Txt_TF_MinVal
        '
        Me.Txt_TF_MinVal.Location = New System.Drawing.Point(179, 276)
        Me.Txt_TF_MinVal.Name = "Txt_TF_MinVal"
        Me.Txt_TF_MinVal.Size = New System.Drawing.Size(22, 20)
        Me.Txt_TF_MinVal.TabIndex = 82
        Me.Txt_TF_MinVal.Text = "0"
        Me.Txt_TF_MinVal.Visible = False
        '
        'Frm_GetAge
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(359, 326)
        Me.Controls.Add(Me.Txt_TF_IncVal)
        Me.Controls.Add(Me.Txt_TF_MaxVal)
        Me.Controls.Add(Me.Txt_TF_MinVal)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Txt_Minor)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Chk_SelectAll)
        Me.Controls.Add(Me.Chk_IdentifyMinor)
        Me.Controls.Add(Me.rb_Years)
        Me.Controls.Add(Me.rb_ymd)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Grp_TwoFlds)
        Me.Controls.Add(Me.Grp_SingleFld)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_GetAge"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Compute Age"
        Me.Grp_SingleFld.ResumeLayout(False)
        Me.Grp_SingleFld.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.Grp_TwoFlds.ResumeLayout(False)
        Me.Grp_TwoFlds.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Grp_SingleFld As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_SelectDate As System.Windows.Forms.Label
    Friend WithEvents Dtp_SelectDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents rb_selectedDate As System.Windows.Forms.RadioButton
    Friend WithEvents rb_CurrentDate As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_ymd As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Years As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cb_DateCol As System.Windows.Forms.ComboBox
    Friend WithEvents Chk_IdentifyMinor As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Year As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Month As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Day As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Txt_Minor As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Rb_TwoField As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SingleFld As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Cbo_SecondaryDateFld As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Grp_TwoFlds As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Txt_TF_IncVal As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TF_MaxVal As System.Windows.Forms.TextBox
    Friend WithEvents Txt_TF_MinVal As System.Windows.Forms.TextBox
End Class
