<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Split_ByUniqueColumns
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Split_ByUniqueColumns))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectAll1 = New System.Windows.Forms.CheckBox()
        Me.Txt_CommonColName1 = New System.Windows.Forms.TextBox()
        Me.CboField1 = New System.Windows.Forms.CheckedListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Ok = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectAll2 = New System.Windows.Forms.CheckBox()
        Me.Txt_CommonColName2 = New System.Windows.Forms.TextBox()
        Me.CboField2 = New System.Windows.Forms.CheckedListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectAll3 = New System.Windows.Forms.CheckBox()
        Me.Txt_CommonColName3 = New System.Windows.Forms.TextBox()
        Me.CboField3 = New System.Windows.Forms.CheckedListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectAll4 = New System.Windows.Forms.CheckBox()
        Me.Txt_CommonColName4 = New System.Windows.Forms.TextBox()
        Me.CboField4 = New System.Windows.Forms.CheckedListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectAll5 = New System.Windows.Forms.CheckBox()
        Me.Txt_CommonColName5 = New System.Windows.Forms.TextBox()
        Me.CboField5 = New System.Windows.Forms.CheckedListBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectAll6 = New System.Windows.Forms.CheckBox()
        Me.Txt_CommonColName6 = New System.Windows.Forms.TextBox()
        Me.CboField6 = New System.Windows.Forms.CheckedListBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectAll7 = New System.Windows.Forms.CheckBox()
        Me.Txt_CommonColName7 = New System.Windows.Forms.TextBox()
        Me.CboField7 = New System.Windows.Forms.CheckedListBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectAll8 = New System.Windows.Forms.CheckBox()
        Me.Txt_CommonColName8 = New System.Windows.Forms.TextBox()
        Me.CboField8 = New System.Windows.Forms.CheckedListBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_SelectAll1)
        Me.GroupBox1.Controls.Add(Me.Txt_CommonColName1)
        Me.GroupBox1.Controls.Add(Me.CboField1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(293, 238)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Unique Columns 1 :"
        '
        'Chk_SelectAll1
        '
        Me.Chk_SelectAll1.AutoSize = True
        Me.Chk_SelectAll1.Location = New System.Drawing.Point(29, 176)
        Me.Chk_SelectAll1.Name = "Chk_SelectAll1"
        Me.Chk_SelectAll1.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll1.TabIndex = 114
        Me.Chk_SelectAll1.Text = "Select All"
        Me.Chk_SelectAll1.UseVisualStyleBackColor = True
        '
        'Txt_CommonColName1
        '
        Me.Txt_CommonColName1.Location = New System.Drawing.Point(132, 201)
        Me.Txt_CommonColName1.Name = "Txt_CommonColName1"
        Me.Txt_CommonColName1.Size = New System.Drawing.Size(148, 20)
        Me.Txt_CommonColName1.TabIndex = 113
        '
        'CboField1
        '
        Me.CboField1.CheckOnClick = True
        Me.CboField1.FormattingEnabled = True
        Me.CboField1.Location = New System.Drawing.Point(29, 31)
        Me.CboField1.Name = "CboField1"
        Me.CboField1.Size = New System.Drawing.Size(251, 139)
        Me.CboField1.TabIndex = 112
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(26, 201)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 13)
        Me.Label4.TabIndex = 111
        Me.Label4.Text = "Worksheet Name :"
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(222, 244)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 92
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Ok
        '
        Me.Btn_Ok.Location = New System.Drawing.Point(143, 244)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Ok.TabIndex = 91
        Me.Btn_Ok.Text = "OK"
        Me.Btn_Ok.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Chk_SelectAll2)
        Me.GroupBox2.Controls.Add(Me.Txt_CommonColName2)
        Me.GroupBox2.Controls.Add(Me.CboField2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 1)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(293, 238)
        Me.GroupBox2.TabIndex = 93
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Unique Columns 2 :"
        '
        'Chk_SelectAll2
        '
        Me.Chk_SelectAll2.AutoSize = True
        Me.Chk_SelectAll2.Location = New System.Drawing.Point(29, 176)
        Me.Chk_SelectAll2.Name = "Chk_SelectAll2"
        Me.Chk_SelectAll2.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll2.TabIndex = 114
        Me.Chk_SelectAll2.Text = "Select All"
        Me.Chk_SelectAll2.UseVisualStyleBackColor = True
        '
        'Txt_CommonColName2
        '
        Me.Txt_CommonColName2.Location = New System.Drawing.Point(132, 201)
        Me.Txt_CommonColName2.Name = "Txt_CommonColName2"
        Me.Txt_CommonColName2.Size = New System.Drawing.Size(148, 20)
        Me.Txt_CommonColName2.TabIndex = 113
        '
        'CboField2
        '
        Me.CboField2.CheckOnClick = True
        Me.CboField2.FormattingEnabled = True
        Me.CboField2.Location = New System.Drawing.Point(29, 31)
        Me.CboField2.Name = "CboField2"
        Me.CboField2.Size = New System.Drawing.Size(251, 139)
        Me.CboField2.TabIndex = 112
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(26, 201)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 13)
        Me.Label1.TabIndex = 111
        Me.Label1.Text = "Worksheet Name :"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Chk_SelectAll3)
        Me.GroupBox3.Controls.Add(Me.Txt_CommonColName3)
        Me.GroupBox3.Controls.Add(Me.CboField3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Location = New System.Drawing.Point(4, 1)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(293, 238)
        Me.GroupBox3.TabIndex = 94
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Select Unique Columns 3 :"
        '
        'Chk_SelectAll3
        '
        Me.Chk_SelectAll3.AutoSize = True
        Me.Chk_SelectAll3.Location = New System.Drawing.Point(29, 176)
        Me.Chk_SelectAll3.Name = "Chk_SelectAll3"
        Me.Chk_SelectAll3.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll3.TabIndex = 114
        Me.Chk_SelectAll3.Text = "Select All"
        Me.Chk_SelectAll3.UseVisualStyleBackColor = True
        '
        'Txt_CommonColName3
        '
        Me.Txt_CommonColName3.Location = New System.Drawing.Point(132, 201)
        Me.Txt_CommonColName3.Name = "Txt_CommonColName3"
        Me.Txt_CommonColName3.Size = New System.Drawing.Size(148, 20)
        Me.Txt_CommonColName3.TabIndex = 113
        '
        'CboField3
        '
        Me.CboField3.CheckOnClick = True
        Me.CboField3.FormattingEnabled = True
        Me.CboField3.Location = New System.Drawing.Point(29, 31)
        Me.CboField3.Name = "CboField3"
        Me.CboField3.Size = New System.Drawing.Size(251, 139)
        Me.CboField3.TabIndex = 112
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(26, 201)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 13)
        Me.Label2.TabIndex = 111
        Me.Label2.Text = "Worksheet Name :"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Chk_SelectAll4)
        Me.GroupBox4.Controls.Add(Me.Txt_CommonColName4)
        Me.GroupBox4.Controls.Add(Me.CboField4)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Location = New System.Drawing.Point(4, 1)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(293, 238)
        Me.GroupBox4.TabIndex = 95
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Select Unique Columns 4 :"
        '
        'Chk_SelectAll4
        '
        Me.Chk_SelectAll4.AutoSize = True
        Me.Chk_SelectAll4.Location = New System.Drawing.Point(29, 176)
        Me.Chk_SelectAll4.Name = "Chk_SelectAll4"
        Me.Chk_SelectAll4.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll4.TabIndex = 114
        Me.Chk_SelectAll4.Text = "Select All"
        Me.Chk_SelectAll4.UseVisualStyleBackColor = True
        '
        'Txt_CommonColName4
        '
        Me.Txt_CommonColName4.Location = New System.Drawing.Point(132, 201)
        Me.Txt_CommonColName4.Name = "Txt_CommonColName4"
        Me.Txt_CommonColName4.Size = New System.Drawing.Size(148, 20)
        Me.Txt_CommonColName4.TabIndex = 113
        '
        'CboField4
        '
        Me.CboField4.CheckOnClick = True
        Me.CboField4.FormattingEnabled = True
        Me.CboField4.Location = New System.Drawing.Point(29, 31)
        Me.CboField4.Name = "CboField4"
        Me.CboField4.Size = New System.Drawing.Size(251, 139)
        Me.CboField4.TabIndex = 112
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(26, 201)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 13)
        Me.Label3.TabIndex = 111
        Me.Label3.Text = "Worksheet Name :"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Chk_SelectAll5)
        Me.GroupBox5.Controls.Add(Me.Txt_CommonColName5)
        Me.GroupBox5.Controls.Add(Me.CboField5)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Location = New System.Drawing.Point(4, 1)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(293, 238)
        Me.GroupBox5.TabIndex = 96
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Select Unique Columns 5 :"
        '
        'Chk_SelectAll5
        '
        Me.Chk_SelectAll5.AutoSize = True
        Me.Chk_SelectAll5.Location = New System.Drawing.Point(29, 176)
        Me.Chk_SelectAll5.Name = "Chk_SelectAll5"
        Me.Chk_SelectAll5.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll5.TabIndex = 114
        Me.Chk_SelectAll5.Text = "Select All"
        Me.Chk_SelectAll5.UseVisualStyleBackColor = True
        '
        'Txt_CommonColName5
        '
        Me.Txt_CommonColName5.Location = New System.Drawing.Point(132, 201)
        Me.Txt_CommonColName5.Name = "Txt_CommonColName5"
        Me.Txt_CommonColName5.Size = New System.Drawing.Size(148, 20)
        Me.Txt_CommonColName5.TabIndex = 113
        '
        'CboField5
        '
        Me.CboField5.CheckOnClick = True
        Me.CboField5.FormattingEnabled = True
        Me.CboField5.Location = New System.Drawing.Point(29, 31)
        Me.CboField5.Name = "CboField5"
        Me.CboField5.Size = New System.Drawing.Size(251, 139)
        Me.CboField5.TabIndex = 112
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(26, 201)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 13)
        Me.Label5.TabIndex = 111
        Me.Label5.Text = "Worksheet Name :"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Chk_SelectAll6)
        Me.GroupBox6.Controls.Add(Me.Txt_CommonColName6)
        Me.GroupBox6.Controls.Add(Me.CboField6)
        Me.GroupBox6.Controls.Add(Me.Label6)
        Me.GroupBox6.Location = New System.Drawing.Point(4, 1)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(293, 238)
        Me.GroupBox6.TabIndex = 97
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Select Unique Columns 6 :"
        '
        'Chk_SelectAll6
        '
        Me.Chk_SelectAll6.AutoSize = True
        Me.Chk_SelectAll6.Location = New System.Drawing.Point(29, 176)
        Me.Chk_SelectAll6.Name = "Chk_SelectAll6"
        Me.Chk_SelectAll6.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll6.TabIndex = 114
        Me.Chk_SelectAll6.Text = "Select All"
        Me.Chk_SelectAll6.UseVisualStyleBackColor = True
        '
        'Txt_CommonColName6
        '
        Me.Txt_CommonColName6.Location = New System.Drawing.Point(132, 201)
        Me.Txt_CommonColName6.Name = "Txt_CommonColName6"
        Me.Txt_CommonColName6.Size = New System.Drawing.Size(148, 20)
        Me.Txt_CommonColName6.TabIndex = 113
        '
        'CboField6
        '
        Me.CboField6.CheckOnClick = True
        Me.CboField6.FormattingEnabled = True
        Me.CboField6.Location = New System.Drawing.Point(29, 31)
        Me.CboField6.Name = "CboField6"
        Me.CboField6.Size = New System.Drawing.Size(251, 139)
        Me.CboField6.TabIndex = 112
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(26, 201)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 13)
        Me.Label6.TabIndex = 111
        Me.Label6.Text = "Worksheet Name :"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Chk_SelectAll7)
        Me.GroupBox7.Controls.Add(Me.Txt_CommonColName7)
        Me.GroupBox7.Controls.Add(Me.CboField7)
        Me.GroupBox7.Controls.Add(Me.Label7)
        Me.GroupBox7.Location = New System.Drawing.Point(4, 1)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(293, 238)
        Me.GroupBox7.TabIndex = 98
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Select Unique Columns 7 :"
        '
        'Chk_SelectAll7
        '
        Me.Chk_SelectAll7.AutoSize = True
        Me.Chk_SelectAll7.Location = New System.Drawing.Point(29, 176)
        Me.Chk_SelectAll7.Name = "Chk_SelectAll7"
        Me.Chk_SelectAll7.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll7.TabIndex = 114
        Me.Chk_SelectAll7.Text = "Select All"
        Me.Chk_SelectAll7.UseVisualStyleBackColor = True
        '
        'Txt_CommonColName7
        '
        Me.Txt_CommonColName7.Location = New System.Drawing.Point(132, 201)
        Me.Txt_CommonColName7.Name = "Txt_CommonColName7"
        Me.Txt_CommonColName7.Size = New System.Drawing.Size(148, 20)
        Me.Txt_CommonColName7.TabIndex = 113
        '
        'CboField7
        '
        Me.CboField7.CheckOnClick = True
        Me.CboField7.FormattingEnabled = True
        Me.CboField7.Location = New System.Drawing.Point(29, 31)
        Me.CboField7.Name = "CboField7"
        Me.CboField7.Size = New System.Drawing.Size(251, 139)
        Me.CboField7.TabIndex = 112
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(26, 201)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 13)
        Me.Label7.TabIndex = 111
        Me.Label7.Text = "Worksheet Name :"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Chk_SelectAll8)
        Me.GroupBox8.Controls.Add(Me.Txt_CommonColName8)
        Me.GroupBox8.Controls.Add(Me.CboField8)
        Me.GroupBox8.Controls.Add(Me.Label8)
        Me.GroupBox8.Location = New System.Drawing.Point(4, 1)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(293, 238)
        Me.GroupBox8.TabIndex = 115
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Select Unique Columns 8 :"
        '
        'Chk_SelectAll8
        '
        Me.Chk_SelectAll8.AutoSize = True
        Me.Chk_SelectAll8.Location = New System.Drawing.Point(29, 176)
        Me.Chk_SelectAll8.Name = "Chk_SelectAll8"
        Me.Chk_SelectAll8.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll8.TabIndex = 114
        Me.Chk_SelectAll8.Text = "Select All"
        Me.Chk_SelectAll8.UseVisualStyleBackColor = True
        '
        'Txt_CommonColName8
        '
        Me.Txt_CommonColName8.Location = New System.Drawing.Point(132, 201)
        Me.Txt_CommonColName8.Name = "Txt_CommonColName8"
        Me.Txt_CommonColName8.Size = New System.Drawing.Size(148, 20)
        Me.Txt_CommonColName8.TabIndex = 113
        '
        'CboField8
        '
        Me.CboField8.CheckOnClick = True
        Me.CboField8.FormattingEnabled = True
        Me.CboField8.Location = New System.Drawing.Point(29, 31)
        Me.CboField8.Name = "CboField8"
        Me.CboField8.Size = New System.Drawing.Size(251, 139)
        Me.CboField8.TabIndex = 112
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(26, 201)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 13)
        Me.Label8.TabIndex = 111
        Me.Label8.Text = "Worksheet Name :"
        '
        'Frm_Split_ByUniqueColumns
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(302, 270)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Split_ByUniqueColumns"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Unique Columns"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SelectAll1 As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_CommonColName1 As System.Windows.Forms.TextBox
    Friend WithEvents CboField1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Ok As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SelectAll2 As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_CommonColName2 As System.Windows.Forms.TextBox
    Friend WithEvents CboField2 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SelectAll3 As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_CommonColName3 As System.Windows.Forms.TextBox
    Friend WithEvents CboField3 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SelectAll4 As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_CommonColName4 As System.Windows.Forms.TextBox
    Friend WithEvents CboField4 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SelectAll5 As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_CommonColName5 As System.Windows.Forms.TextBox
    Friend WithEvents CboField5 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SelectAll6 As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_CommonColName6 As System.Windows.Forms.TextBox
    Friend WithEvents CboField6 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SelectAll7 As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_CommonColName7 As System.Windows.Forms.TextBox
    Friend WithEvents CboField7 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SelectAll8 As System.Windows.Forms.CheckBox
    Friend WithEvents Txt_CommonColName8 As System.Windows.Forms.TextBox
    Friend WithEvents CboField8 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
