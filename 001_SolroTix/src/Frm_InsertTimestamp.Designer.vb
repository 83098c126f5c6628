<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_InsertTimestamp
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_InsertTimestamp))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Rb_SelectColumn = New System.Windows.Forms.RadioButton
        Me.Rb_SelectedCell = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.Btn_Help = New System.Windows.Forms.Button
        Me.Btn_Cancel = New System.Windows.Forms.Button
        Me.Btn_Ok = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Rb_Both = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.Rb_Time = New System.Windows.Forms.RadioButton
        Me.Rb_date = New System.Windows.Forms.RadioButton
        Me.Chk_Date = New System.Windows.Forms.CheckBox
        Me.Chk_All = New System.Windows.Forms.CheckBox
        Me.Chk_Time = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Cb_TimeFormat = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cb_Formats = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Btn_QuickTip = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rb_SelectColumn)
        Me.GroupBox1.Controls.Add(Me.Rb_SelectedCell)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(1, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(328, 62)
        Me.GroupBox1.TabIndex = 32
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Insert In :"
        '
        'Rb_SelectColumn
        '
        Me.Rb_SelectColumn.AutoSize = True
        Me.Rb_SelectColumn.Location = New System.Drawing.Point(199, 29)
        Me.Rb_SelectColumn.Name = "Rb_SelectColumn"
        Me.Rb_SelectColumn.Size = New System.Drawing.Size(85, 17)
        Me.Rb_SelectColumn.TabIndex = 21
        Me.Rb_SelectColumn.Text = "New Column"
        Me.Rb_SelectColumn.UseVisualStyleBackColor = True
        '
        'Rb_SelectedCell
        '
        Me.Rb_SelectedCell.AutoSize = True
        Me.Rb_SelectedCell.Checked = True
        Me.Rb_SelectedCell.Location = New System.Drawing.Point(74, 29)
        Me.Rb_SelectedCell.Name = "Rb_SelectedCell"
        Me.Rb_SelectedCell.Size = New System.Drawing.Size(87, 17)
        Me.Rb_SelectedCell.TabIndex = 20
        Me.Rb_SelectedCell.TabStop = True
        Me.Rb_SelectedCell.Text = "Selected Cell"
        Me.Rb_SelectedCell.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(11, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 75
        Me.Label3.Text = "STEP 1:"
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(1, 262)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Help.TabIndex = 24
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(254, 262)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 23
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Ok
        '
        Me.Btn_Ok.Location = New System.Drawing.Point(173, 262)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Ok.TabIndex = 22
        Me.Btn_Ok.Text = "OK"
        Me.Btn_Ok.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Rb_Both)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Rb_Time)
        Me.GroupBox2.Controls.Add(Me.Rb_date)
        Me.GroupBox2.Controls.Add(Me.Chk_Date)
        Me.GroupBox2.Controls.Add(Me.Chk_All)
        Me.GroupBox2.Controls.Add(Me.Chk_Time)
        Me.GroupBox2.Location = New System.Drawing.Point(1, 71)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(328, 81)
        Me.GroupBox2.TabIndex = 33
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Options :"
        '
        'Rb_Both
        '
        Me.Rb_Both.AutoSize = True
        Me.Rb_Both.Location = New System.Drawing.Point(214, 30)
        Me.Rb_Both.Name = "Rb_Both"
        Me.Rb_Both.Size = New System.Drawing.Size(95, 17)
        Me.Rb_Both.TabIndex = 28
        Me.Rb_Both.Text = "Date and Time"
        Me.Rb_Both.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(11, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 76
        Me.Label4.Text = "STEP 2:"
        '
        'Rb_Time
        '
        Me.Rb_Time.AutoSize = True
        Me.Rb_Time.Location = New System.Drawing.Point(148, 30)
        Me.Rb_Time.Name = "Rb_Time"
        Me.Rb_Time.Size = New System.Drawing.Size(48, 17)
        Me.Rb_Time.TabIndex = 27
        Me.Rb_Time.Text = "Time"
        Me.Rb_Time.UseVisualStyleBackColor = True
        '
        'Rb_date
        '
        Me.Rb_date.AutoSize = True
        Me.Rb_date.Checked = True
        Me.Rb_date.Location = New System.Drawing.Point(74, 30)
        Me.Rb_date.Name = "Rb_date"
        Me.Rb_date.Size = New System.Drawing.Size(48, 17)
        Me.Rb_date.TabIndex = 26
        Me.Rb_date.TabStop = True
        Me.Rb_date.Text = "Date"
        Me.Rb_date.UseVisualStyleBackColor = True
        '
        'Chk_Date
        '
        Me.Chk_Date.AutoSize = True
        Me.Chk_Date.Checked = True
        Me.Chk_Date.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_Date.Location = New System.Drawing.Point(75, 53)
        Me.Chk_Date.Name = "Chk_Date"
        Me.Chk_Date.Size = New System.Drawing.Size(49, 17)
        Me.Chk_Date.TabIndex = 25
        Me.Chk_Date.Text = "Date"
        Me.Chk_Date.UseVisualStyleBackColor = True
        Me.Chk_Date.Visible = False
        '
        'Chk_All
        '
        Me.Chk_All.AutoSize = True
        Me.Chk_All.Location = New System.Drawing.Point(185, 53)
        Me.Chk_All.Name = "Chk_All"
        Me.Chk_All.Size = New System.Drawing.Size(70, 17)
        Me.Chk_All.TabIndex = 24
        Me.Chk_All.Text = "Select All"
        Me.Chk_All.UseVisualStyleBackColor = True
        Me.Chk_All.Visible = False
        '
        'Chk_Time
        '
        Me.Chk_Time.AutoSize = True
        Me.Chk_Time.Location = New System.Drawing.Point(130, 53)
        Me.Chk_Time.Name = "Chk_Time"
        Me.Chk_Time.Size = New System.Drawing.Size(49, 17)
        Me.Chk_Time.TabIndex = 23
        Me.Chk_Time.Text = "Time"
        Me.Chk_Time.UseVisualStyleBackColor = True
        Me.Chk_Time.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Cb_TimeFormat)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.cb_Formats)
        Me.GroupBox3.Location = New System.Drawing.Point(1, 173)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(328, 84)
        Me.GroupBox3.TabIndex = 34
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Formating :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(25, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Time Format"
        Me.Label2.Visible = False
        '
        'Cb_TimeFormat
        '
        Me.Cb_TimeFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cb_TimeFormat.FormattingEnabled = True
        Me.Cb_TimeFormat.Items.AddRange(New Object() {"HH:mm", "HH:mm:ss", "hh:mm", "hh:mm:ss", "hh:mm tt", "hh:mm:ss tt"})
        Me.Cb_TimeFormat.Location = New System.Drawing.Point(96, 48)
        Me.Cb_TimeFormat.Name = "Cb_TimeFormat"
        Me.Cb_TimeFormat.Size = New System.Drawing.Size(213, 21)
        Me.Cb_TimeFormat.TabIndex = 2
        Me.Cb_TimeFormat.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(25, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Date Format"
        '
        'cb_Formats
        '
        Me.cb_Formats.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_Formats.FormattingEnabled = True
        Me.cb_Formats.Items.AddRange(New Object() {"dd-MM-yy", "dd/MM/yy", "MM/dd/yy", "MM.dd.yy", "dd.MM.yy", "MM-dd-yy", "MM.dd.yyyy", "MM-dd-yyyy", "dd-MMMM-yyyy", "MM/dd/yyyy", "dd/MM/yyyy", "dd.MM.yyyy", "MMMM-dd-yyyy", "D/dd/MM/yyyy"})
        Me.cb_Formats.Location = New System.Drawing.Point(96, 22)
        Me.cb_Formats.Name = "cb_Formats"
        Me.cb_Formats.Size = New System.Drawing.Size(213, 21)
        Me.cb_Formats.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(12, 156)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 77
        Me.Label5.Text = "STEP 3:"
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(80, 262)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 78
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_InsertTimestamp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(331, 289)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Btn_Ok)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_InsertTimestamp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Insert Timestamp"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_SelectColumn As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SelectedCell As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Ok As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_Date As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_All As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Time As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cb_Formats As System.Windows.Forms.ComboBox
    Friend WithEvents Cb_TimeFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Rb_Both As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Time As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_date As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
