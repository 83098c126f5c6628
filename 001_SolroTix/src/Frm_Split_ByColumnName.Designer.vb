<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Split_ByColumnName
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Split_ByColumnName))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Btn_Ok = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.CboField1 = New System.Windows.Forms.CheckedListBox()
        Me.CboField2 = New System.Windows.Forms.CheckedListBox()
        Me.CboField3 = New System.Windows.Forms.CheckedListBox()
        Me.CboField4 = New System.Windows.Forms.CheckedListBox()
        Me.CboField5 = New System.Windows.Forms.CheckedListBox()
        Me.Txt_CommonColName1 = New System.Windows.Forms.TextBox()
        Me.Txt_CommonColName2 = New System.Windows.Forms.TextBox()
        Me.Txt_CommonColName3 = New System.Windows.Forms.TextBox()
        Me.Txt_CommonColName4 = New System.Windows.Forms.TextBox()
        Me.Txt_CommonColName5 = New System.Windows.Forms.TextBox()
        Me.Txt_CommonColName6 = New System.Windows.Forms.TextBox()
        Me.CboField6 = New System.Windows.Forms.CheckedListBox()
        Me.Txt_CommonColName7 = New System.Windows.Forms.TextBox()
        Me.CboField7 = New System.Windows.Forms.CheckedListBox()
        Me.Txt_CommonColName8 = New System.Windows.Forms.TextBox()
        Me.CboField8 = New System.Windows.Forms.CheckedListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Chk_SelectAll1 = New System.Windows.Forms.CheckBox()
        Me.Chk_SelectAll3 = New System.Windows.Forms.CheckBox()
        Me.Chk_SelectAll5 = New System.Windows.Forms.CheckBox()
        Me.Chk_SelectAll7 = New System.Windows.Forms.CheckBox()
        Me.Chk_SelectAll2 = New System.Windows.Forms.CheckBox()
        Me.Chk_SelectAll4 = New System.Windows.Forms.CheckBox()
        Me.Chk_SelectAll6 = New System.Windows.Forms.CheckBox()
        Me.Chk_SelectAll8 = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(148, 13)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "Select Columns To Display 1 :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(193, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(105, 13)
        Me.Label4.TabIndex = 47
        Me.Label4.Text = "Worksheet Name 1 :"
        '
        'Btn_Ok
        '
        Me.Btn_Ok.Location = New System.Drawing.Point(545, 494)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Ok.TabIndex = 89
        Me.Btn_Ok.Text = "OK"
        Me.Btn_Ok.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(626, 494)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 90
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'CboField1
        '
        Me.CboField1.CheckOnClick = True
        Me.CboField1.FormattingEnabled = True
        Me.CboField1.Location = New System.Drawing.Point(21, 23)
        Me.CboField1.Name = "CboField1"
        Me.CboField1.Size = New System.Drawing.Size(166, 94)
        Me.CboField1.TabIndex = 91
        '
        'CboField2
        '
        Me.CboField2.CheckOnClick = True
        Me.CboField2.FormattingEnabled = True
        Me.CboField2.Location = New System.Drawing.Point(380, 23)
        Me.CboField2.Name = "CboField2"
        Me.CboField2.Size = New System.Drawing.Size(166, 94)
        Me.CboField2.TabIndex = 92
        '
        'CboField3
        '
        Me.CboField3.CheckOnClick = True
        Me.CboField3.FormattingEnabled = True
        Me.CboField3.Location = New System.Drawing.Point(21, 147)
        Me.CboField3.Name = "CboField3"
        Me.CboField3.Size = New System.Drawing.Size(166, 94)
        Me.CboField3.TabIndex = 93
        '
        'CboField4
        '
        Me.CboField4.CheckOnClick = True
        Me.CboField4.FormattingEnabled = True
        Me.CboField4.Location = New System.Drawing.Point(380, 147)
        Me.CboField4.Name = "CboField4"
        Me.CboField4.Size = New System.Drawing.Size(166, 94)
        Me.CboField4.TabIndex = 94
        '
        'CboField5
        '
        Me.CboField5.CheckOnClick = True
        Me.CboField5.FormattingEnabled = True
        Me.CboField5.Location = New System.Drawing.Point(21, 271)
        Me.CboField5.Name = "CboField5"
        Me.CboField5.Size = New System.Drawing.Size(166, 94)
        Me.CboField5.TabIndex = 95
        '
        'Txt_CommonColName1
        '
        Me.Txt_CommonColName1.Location = New System.Drawing.Point(196, 23)
        Me.Txt_CommonColName1.Name = "Txt_CommonColName1"
        Me.Txt_CommonColName1.Size = New System.Drawing.Size(148, 20)
        Me.Txt_CommonColName1.TabIndex = 96
        '
        'Txt_CommonColName2
        '
        Me.Txt_CommonColName2.Location = New System.Drawing.Point(553, 23)
        Me.Txt_CommonColName2.Name = "Txt_CommonColName2"
        Me.Txt_CommonColName2.Size = New System.Drawing.Size(148, 20)
        Me.Txt_CommonColName2.TabIndex = 97
        '
        'Txt_CommonColName3
        '
        Me.Txt_CommonColName3.Location = New System.Drawing.Point(196, 147)
        Me.Txt_CommonColName3.Name = "Txt_CommonColName3"
        Me.Txt_CommonColName3.Size = New System.Drawing.Size(148, 20)
        Me.Txt_CommonColName3.TabIndex = 98
        '
        'Txt_CommonColName4
        '
        Me.Txt_CommonColName4.Location = New System.Drawing.Point(553, 147)
        Me.Txt_CommonColName4.Name = "Txt_CommonColName4"
        Me.Txt_CommonColName4.Size = New System.Drawing.Size(148, 20)
        Me.Txt_CommonColName4.TabIndex = 99
        '
        'Txt_CommonColName5
        '
        Me.Txt_CommonColName5.Location = New System.Drawing.Point(196, 271)
        Me.Txt_CommonColName5.Name = "Txt_CommonColName5"
        Me.Txt_CommonColName5.Size = New System.Drawing.Size(148, 20)
        Me.Txt_CommonColName5.TabIndex = 100
        '
        'Txt_CommonColName6
        '
        Me.Txt_CommonColName6.Location = New System.Drawing.Point(553, 271)
        Me.Txt_CommonColName6.Name = "Txt_CommonColName6"
        Me.Txt_CommonColName6.Size = New System.Drawing.Size(148, 20)
        Me.Txt_CommonColName6.TabIndex = 102
        '
        'CboField6
        '
        Me.CboField6.CheckOnClick = True
        Me.CboField6.FormattingEnabled = True
        Me.CboField6.Location = New System.Drawing.Point(380, 271)
        Me.CboField6.Name = "CboField6"
        Me.CboField6.Size = New System.Drawing.Size(166, 94)
        Me.CboField6.TabIndex = 101
        '
        'Txt_CommonColName7
        '
        Me.Txt_CommonColName7.Location = New System.Drawing.Point(196, 396)
        Me.Txt_CommonColName7.Name = "Txt_CommonColName7"
        Me.Txt_CommonColName7.Size = New System.Drawing.Size(148, 20)
        Me.Txt_CommonColName7.TabIndex = 104
        '
        'CboField7
        '
        Me.CboField7.CheckOnClick = True
        Me.CboField7.FormattingEnabled = True
        Me.CboField7.Location = New System.Drawing.Point(21, 396)
        Me.CboField7.Name = "CboField7"
        Me.CboField7.Size = New System.Drawing.Size(166, 94)
        Me.CboField7.TabIndex = 103
        '
        'Txt_CommonColName8
        '
        Me.Txt_CommonColName8.Location = New System.Drawing.Point(553, 396)
        Me.Txt_CommonColName8.Name = "Txt_CommonColName8"
        Me.Txt_CommonColName8.Size = New System.Drawing.Size(148, 20)
        Me.Txt_CommonColName8.TabIndex = 106
        '
        'CboField8
        '
        Me.CboField8.CheckOnClick = True
        Me.CboField8.FormattingEnabled = True
        Me.CboField8.Location = New System.Drawing.Point(380, 396)
        Me.CboField8.Name = "CboField8"
        Me.CboField8.Size = New System.Drawing.Size(166, 94)
        Me.CboField8.TabIndex = 105
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(377, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(148, 13)
        Me.Label2.TabIndex = 107
        Me.Label2.Text = "Select Columns To Display 2 :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(550, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(105, 13)
        Me.Label3.TabIndex = 108
        Me.Label3.Text = "Worksheet Name 2 :"
        '
        'Chk_SelectAll1
        '
        Me.Chk_SelectAll1.AutoSize = True
        Me.Chk_SelectAll1.Location = New System.Drawing.Point(196, 49)
        Me.Chk_SelectAll1.Name = "Chk_SelectAll1"
        Me.Chk_SelectAll1.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll1.TabIndex = 109
        Me.Chk_SelectAll1.Text = "Select All"
        Me.Chk_SelectAll1.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll3
        '
        Me.Chk_SelectAll3.AutoSize = True
        Me.Chk_SelectAll3.Location = New System.Drawing.Point(196, 173)
        Me.Chk_SelectAll3.Name = "Chk_SelectAll3"
        Me.Chk_SelectAll3.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll3.TabIndex = 110
        Me.Chk_SelectAll3.Text = "Select All"
        Me.Chk_SelectAll3.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll5
        '
        Me.Chk_SelectAll5.AutoSize = True
        Me.Chk_SelectAll5.Location = New System.Drawing.Point(196, 297)
        Me.Chk_SelectAll5.Name = "Chk_SelectAll5"
        Me.Chk_SelectAll5.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll5.TabIndex = 111
        Me.Chk_SelectAll5.Text = "Select All"
        Me.Chk_SelectAll5.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll7
        '
        Me.Chk_SelectAll7.AutoSize = True
        Me.Chk_SelectAll7.Location = New System.Drawing.Point(196, 422)
        Me.Chk_SelectAll7.Name = "Chk_SelectAll7"
        Me.Chk_SelectAll7.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll7.TabIndex = 112
        Me.Chk_SelectAll7.Text = "Select All"
        Me.Chk_SelectAll7.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll2
        '
        Me.Chk_SelectAll2.AutoSize = True
        Me.Chk_SelectAll2.Location = New System.Drawing.Point(553, 49)
        Me.Chk_SelectAll2.Name = "Chk_SelectAll2"
        Me.Chk_SelectAll2.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll2.TabIndex = 113
        Me.Chk_SelectAll2.Text = "Select All"
        Me.Chk_SelectAll2.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll4
        '
        Me.Chk_SelectAll4.AutoSize = True
        Me.Chk_SelectAll4.Location = New System.Drawing.Point(553, 173)
        Me.Chk_SelectAll4.Name = "Chk_SelectAll4"
        Me.Chk_SelectAll4.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll4.TabIndex = 114
        Me.Chk_SelectAll4.Text = "Select All"
        Me.Chk_SelectAll4.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll6
        '
        Me.Chk_SelectAll6.AutoSize = True
        Me.Chk_SelectAll6.Location = New System.Drawing.Point(553, 297)
        Me.Chk_SelectAll6.Name = "Chk_SelectAll6"
        Me.Chk_SelectAll6.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll6.TabIndex = 115
        Me.Chk_SelectAll6.Text = "Select All"
        Me.Chk_SelectAll6.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll8
        '
        Me.Chk_SelectAll8.AutoSize = True
        Me.Chk_SelectAll8.Location = New System.Drawing.Point(553, 422)
        Me.Chk_SelectAll8.Name = "Chk_SelectAll8"
        Me.Chk_SelectAll8.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll8.TabIndex = 116
        Me.Chk_SelectAll8.Text = "Select All"
        Me.Chk_SelectAll8.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(550, 130)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(105, 13)
        Me.Label5.TabIndex = 120
        Me.Label5.Text = "Worksheet Name 4 :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(377, 130)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(148, 13)
        Me.Label6.TabIndex = 119
        Me.Label6.Text = "Select Columns To Display 4 :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(18, 130)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(148, 13)
        Me.Label7.TabIndex = 117
        Me.Label7.Text = "Select Columns To Display 3 :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(193, 130)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(105, 13)
        Me.Label8.TabIndex = 118
        Me.Label8.Text = "Worksheet Name 3 :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(550, 254)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(105, 13)
        Me.Label9.TabIndex = 124
        Me.Label9.Text = "Worksheet Name 6 :"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(377, 254)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(148, 13)
        Me.Label10.TabIndex = 123
        Me.Label10.Text = "Select Columns To Display 6 :"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(18, 254)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(148, 13)
        Me.Label11.TabIndex = 121
        Me.Label11.Text = "Select Columns To Display 5 :"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(193, 254)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(105, 13)
        Me.Label12.TabIndex = 122
        Me.Label12.Text = "Worksheet Name 5 :"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(550, 379)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(105, 13)
        Me.Label13.TabIndex = 128
        Me.Label13.Text = "Worksheet Name 8 :"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(377, 379)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(148, 13)
        Me.Label14.TabIndex = 127
        Me.Label14.Text = "Select Columns To Display 8 :"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(18, 379)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(148, 13)
        Me.Label15.TabIndex = 125
        Me.Label15.Text = "Select Columns To Display 7 :"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(193, 379)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(105, 13)
        Me.Label16.TabIndex = 126
        Me.Label16.Text = "Worksheet Name 7 :"
        '
        'Frm_Split_ByColumnName
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(714, 519)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Chk_SelectAll8)
        Me.Controls.Add(Me.Chk_SelectAll6)
        Me.Controls.Add(Me.Chk_SelectAll4)
        Me.Controls.Add(Me.Chk_SelectAll2)
        Me.Controls.Add(Me.Chk_SelectAll7)
        Me.Controls.Add(Me.Chk_SelectAll5)
        Me.Controls.Add(Me.Chk_SelectAll3)
        Me.Controls.Add(Me.Chk_SelectAll1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Txt_CommonColName8)
        Me.Controls.Add(Me.CboField8)
        Me.Controls.Add(Me.Txt_CommonColName7)
        Me.Controls.Add(Me.CboField7)
        Me.Controls.Add(Me.Txt_CommonColName6)
        Me.Controls.Add(Me.CboField6)
        Me.Controls.Add(Me.Txt_CommonColName5)
        Me.Controls.Add(Me.Txt_CommonColName4)
        Me.Controls.Add(Me.Txt_CommonColName3)
        Me.Controls.Add(Me.Txt_CommonColName2)
        Me.Controls.Add(Me.Txt_CommonColName1)
        Me.Controls.Add(Me.CboField5)
        Me.Controls.Add(Me.CboField4)
        Me.Controls.Add(Me.CboField3)
        Me.Controls.Add(Me.CboField2)
        Me.Controls.Add(Me.CboField1)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Split_ByColumnName"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Column Name"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Btn_Ok As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents CboField1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CboField2 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CboField3 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CboField4 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CboField5 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Txt_CommonColName1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_CommonColName2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_CommonColName3 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_CommonColName4 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_CommonColName5 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_CommonColName6 As System.Windows.Forms.TextBox
    Friend WithEvents CboField6 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Txt_CommonColName7 As System.Windows.Forms.TextBox
    Friend WithEvents CboField7 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Txt_CommonColName8 As System.Windows.Forms.TextBox
    Friend WithEvents CboField8 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Chk_SelectAll1 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SelectAll3 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SelectAll5 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SelectAll7 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SelectAll2 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SelectAll4 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SelectAll6 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SelectAll8 As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
End Class
