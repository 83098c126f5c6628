<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_ByColumns_In_SplitSheet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ByColumns_In_SplitSheet))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectAll1 = New System.Windows.Forms.CheckBox()
        Me.CboField1 = New System.Windows.Forms.CheckedListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Txt_CommonColName8 = New System.Windows.Forms.TextBox()
        Me.Txt_CommonColName7 = New System.Windows.Forms.TextBox()
        Me.Txt_CommonColName6 = New System.Windows.Forms.TextBox()
        Me.Txt_CommonColName5 = New System.Windows.Forms.TextBox()
        Me.Txt_CommonColName4 = New System.Windows.Forms.TextBox()
        Me.Txt_CommonColName3 = New System.Windows.Forms.TextBox()
        Me.Txt_CommonColName2 = New System.Windows.Forms.TextBox()
        Me.Txt_CommonColName1 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Btn_Add = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_SelectAll1)
        Me.GroupBox1.Controls.Add(Me.CboField1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Txt_CommonColName8)
        Me.GroupBox1.Controls.Add(Me.Txt_CommonColName7)
        Me.GroupBox1.Controls.Add(Me.Txt_CommonColName6)
        Me.GroupBox1.Controls.Add(Me.Txt_CommonColName5)
        Me.GroupBox1.Controls.Add(Me.Txt_CommonColName4)
        Me.GroupBox1.Controls.Add(Me.Txt_CommonColName3)
        Me.GroupBox1.Controls.Add(Me.Txt_CommonColName2)
        Me.GroupBox1.Controls.Add(Me.Txt_CommonColName1)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(529, 295)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Chk_SelectAll1
        '
        Me.Chk_SelectAll1.AutoSize = True
        Me.Chk_SelectAll1.Location = New System.Drawing.Point(310, 273)
        Me.Chk_SelectAll1.Name = "Chk_SelectAll1"
        Me.Chk_SelectAll1.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll1.TabIndex = 141
        Me.Chk_SelectAll1.Text = "Select All"
        Me.Chk_SelectAll1.UseVisualStyleBackColor = True
        '
        'CboField1
        '
        Me.CboField1.CheckOnClick = True
        Me.CboField1.FormattingEnabled = True
        Me.CboField1.Location = New System.Drawing.Point(310, 40)
        Me.CboField1.Name = "CboField1"
        Me.CboField1.Size = New System.Drawing.Size(212, 229)
        Me.CboField1.TabIndex = 140
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(67, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 13)
        Me.Label2.TabIndex = 139
        Me.Label2.Text = "Worksheet Name :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(348, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(123, 13)
        Me.Label1.TabIndex = 138
        Me.Label1.Text = "Select Unique Columns :"
        '
        'Txt_CommonColName8
        '
        Me.Txt_CommonColName8.Location = New System.Drawing.Point(124, 250)
        Me.Txt_CommonColName8.Name = "Txt_CommonColName8"
        Me.Txt_CommonColName8.Size = New System.Drawing.Size(148, 20)
        Me.Txt_CommonColName8.TabIndex = 137
        '
        'Txt_CommonColName7
        '
        Me.Txt_CommonColName7.Location = New System.Drawing.Point(124, 220)
        Me.Txt_CommonColName7.Name = "Txt_CommonColName7"
        Me.Txt_CommonColName7.Size = New System.Drawing.Size(148, 20)
        Me.Txt_CommonColName7.TabIndex = 136
        '
        'Txt_CommonColName6
        '
        Me.Txt_CommonColName6.Location = New System.Drawing.Point(124, 190)
        Me.Txt_CommonColName6.Name = "Txt_CommonColName6"
        Me.Txt_CommonColName6.Size = New System.Drawing.Size(148, 20)
        Me.Txt_CommonColName6.TabIndex = 135
        '
        'Txt_CommonColName5
        '
        Me.Txt_CommonColName5.Location = New System.Drawing.Point(124, 160)
        Me.Txt_CommonColName5.Name = "Txt_CommonColName5"
        Me.Txt_CommonColName5.Size = New System.Drawing.Size(148, 20)
        Me.Txt_CommonColName5.TabIndex = 134
        '
        'Txt_CommonColName4
        '
        Me.Txt_CommonColName4.Location = New System.Drawing.Point(124, 130)
        Me.Txt_CommonColName4.Name = "Txt_CommonColName4"
        Me.Txt_CommonColName4.Size = New System.Drawing.Size(148, 20)
        Me.Txt_CommonColName4.TabIndex = 133
        '
        'Txt_CommonColName3
        '
        Me.Txt_CommonColName3.Location = New System.Drawing.Point(124, 100)
        Me.Txt_CommonColName3.Name = "Txt_CommonColName3"
        Me.Txt_CommonColName3.Size = New System.Drawing.Size(148, 20)
        Me.Txt_CommonColName3.TabIndex = 132
        '
        'Txt_CommonColName2
        '
        Me.Txt_CommonColName2.Location = New System.Drawing.Point(124, 70)
        Me.Txt_CommonColName2.Name = "Txt_CommonColName2"
        Me.Txt_CommonColName2.Size = New System.Drawing.Size(148, 20)
        Me.Txt_CommonColName2.TabIndex = 131
        '
        'Txt_CommonColName1
        '
        Me.Txt_CommonColName1.Location = New System.Drawing.Point(124, 40)
        Me.Txt_CommonColName1.Name = "Txt_CommonColName1"
        Me.Txt_CommonColName1.Size = New System.Drawing.Size(148, 20)
        Me.Txt_CommonColName1.TabIndex = 130
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(10, 250)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(105, 13)
        Me.Label13.TabIndex = 129
        Me.Label13.Text = "Worksheet Name 8 :"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(10, 220)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(105, 13)
        Me.Label16.TabIndex = 127
        Me.Label16.Text = "Worksheet Name 7 :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 190)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(105, 13)
        Me.Label9.TabIndex = 125
        Me.Label9.Text = "Worksheet Name 6 :"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 160)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(105, 13)
        Me.Label12.TabIndex = 123
        Me.Label12.Text = "Worksheet Name 5 :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 130)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(105, 13)
        Me.Label5.TabIndex = 121
        Me.Label5.Text = "Worksheet Name 4 :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 100)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(105, 13)
        Me.Label8.TabIndex = 119
        Me.Label8.Text = "Worksheet Name 3 :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(105, 13)
        Me.Label3.TabIndex = 109
        Me.Label3.Text = "Worksheet Name 2 :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(105, 13)
        Me.Label4.TabIndex = 48
        Me.Label4.Text = "Worksheet Name 1 :"
        '
        'Btn_Add
        '
        Me.Btn_Add.Location = New System.Drawing.Point(377, 298)
        Me.Btn_Add.Name = "Btn_Add"
        Me.Btn_Add.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Add.TabIndex = 142
        Me.Btn_Add.Text = "Add"
        Me.Btn_Add.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(456, 298)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 92
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Frm_ByColumns_In_SplitSheet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(534, 325)
        Me.Controls.Add(Me.Btn_Add)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_ByColumns_In_SplitSheet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Unique Columns"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Txt_CommonColName1 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_CommonColName2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_CommonColName3 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_CommonColName4 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_CommonColName5 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_CommonColName6 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_CommonColName7 As System.Windows.Forms.TextBox
    Friend WithEvents Txt_CommonColName8 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CboField1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_SelectAll1 As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_Add As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
End Class
