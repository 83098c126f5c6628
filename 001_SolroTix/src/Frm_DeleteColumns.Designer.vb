<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_DeleteColumns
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_DeleteColumns))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_tblName = New System.Windows.Forms.TextBox()
        Me.Chlb_SelectColumns = New System.Windows.Forms.CheckedListBox()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Ok = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Lbl_Workbook_Name = New System.Windows.Forms.Label()
        Me.Btn_Browse = New System.Windows.Forms.Button()
        Me.Txt_Workbook_Path = New System.Windows.Forms.TextBox()
        Me.Txt_Workbook_Name = New System.Windows.Forms.TextBox()
        Me.Rb_Active_Workbook = New System.Windows.Forms.RadioButton()
        Me.Rb_New_Workbook = New System.Windows.Forms.RadioButton()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txt_tblName)
        Me.GroupBox1.Controls.Add(Me.Chlb_SelectColumns)
        Me.GroupBox1.Controls.Add(Me.Chk_SelectAll)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(327, 251)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Columns To Delete :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(6, 216)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 75
        Me.Label4.Text = "STEP 2:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(59, 216)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Table Name :"
        Me.Label1.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(6, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 74
        Me.Label2.Text = "STEP 1:"
        '
        'txt_tblName
        '
        Me.txt_tblName.Location = New System.Drawing.Point(136, 216)
        Me.txt_tblName.Name = "txt_tblName"
        Me.txt_tblName.Size = New System.Drawing.Size(182, 20)
        Me.txt_tblName.TabIndex = 11
        Me.txt_tblName.Visible = False
        '
        'Chlb_SelectColumns
        '
        Me.Chlb_SelectColumns.CheckOnClick = True
        Me.Chlb_SelectColumns.FormattingEnabled = True
        Me.Chlb_SelectColumns.Location = New System.Drawing.Point(76, 22)
        Me.Chlb_SelectColumns.Name = "Chlb_SelectColumns"
        Me.Chlb_SelectColumns.Size = New System.Drawing.Size(222, 154)
        Me.Chlb_SelectColumns.TabIndex = 4
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(76, 182)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 5
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(5, 366)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Help.TabIndex = 1
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Ok
        '
        Me.Btn_Ok.Location = New System.Drawing.Point(176, 365)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Ok.TabIndex = 2
        Me.Btn_Ok.Text = "Ok"
        Me.Btn_Ok.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(257, 366)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 3
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Lbl_Workbook_Name)
        Me.GroupBox2.Controls.Add(Me.Btn_Browse)
        Me.GroupBox2.Controls.Add(Me.Txt_Workbook_Path)
        Me.GroupBox2.Controls.Add(Me.Txt_Workbook_Name)
        Me.GroupBox2.Controls.Add(Me.Rb_Active_Workbook)
        Me.GroupBox2.Controls.Add(Me.Rb_New_Workbook)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 260)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(327, 99)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Save As :"
        '
        'Lbl_Workbook_Name
        '
        Me.Lbl_Workbook_Name.AutoSize = True
        Me.Lbl_Workbook_Name.Location = New System.Drawing.Point(23, 73)
        Me.Lbl_Workbook_Name.Name = "Lbl_Workbook_Name"
        Me.Lbl_Workbook_Name.Size = New System.Drawing.Size(94, 13)
        Me.Lbl_Workbook_Name.TabIndex = 8
        Me.Lbl_Workbook_Name.Text = "Workbook Name :"
        Me.Lbl_Workbook_Name.Visible = False
        '
        'Btn_Browse
        '
        Me.Btn_Browse.Location = New System.Drawing.Point(243, 45)
        Me.Btn_Browse.Name = "Btn_Browse"
        Me.Btn_Browse.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Browse.TabIndex = 7
        Me.Btn_Browse.Text = "Browse"
        Me.Btn_Browse.UseVisualStyleBackColor = True
        Me.Btn_Browse.Visible = False
        '
        'Txt_Workbook_Path
        '
        Me.Txt_Workbook_Path.Location = New System.Drawing.Point(24, 47)
        Me.Txt_Workbook_Path.Name = "Txt_Workbook_Path"
        Me.Txt_Workbook_Path.Size = New System.Drawing.Size(213, 20)
        Me.Txt_Workbook_Path.TabIndex = 5
        Me.Txt_Workbook_Path.Visible = False
        '
        'Txt_Workbook_Name
        '
        Me.Txt_Workbook_Name.Location = New System.Drawing.Point(123, 73)
        Me.Txt_Workbook_Name.Name = "Txt_Workbook_Name"
        Me.Txt_Workbook_Name.Size = New System.Drawing.Size(195, 20)
        Me.Txt_Workbook_Name.TabIndex = 6
        Me.Txt_Workbook_Name.Visible = False
        '
        'Rb_Active_Workbook
        '
        Me.Rb_Active_Workbook.AutoSize = True
        Me.Rb_Active_Workbook.Checked = True
        Me.Rb_Active_Workbook.Location = New System.Drawing.Point(47, 19)
        Me.Rb_Active_Workbook.Name = "Rb_Active_Workbook"
        Me.Rb_Active_Workbook.Size = New System.Drawing.Size(108, 17)
        Me.Rb_Active_Workbook.TabIndex = 5
        Me.Rb_Active_Workbook.TabStop = True
        Me.Rb_Active_Workbook.Text = "Active Workbook"
        Me.Rb_Active_Workbook.UseVisualStyleBackColor = True
        '
        'Rb_New_Workbook
        '
        Me.Rb_New_Workbook.AutoSize = True
        Me.Rb_New_Workbook.Location = New System.Drawing.Point(171, 19)
        Me.Rb_New_Workbook.Name = "Rb_New_Workbook"
        Me.Rb_New_Workbook.Size = New System.Drawing.Size(100, 17)
        Me.Rb_New_Workbook.TabIndex = 6
        Me.Rb_New_Workbook.Text = "New Workbook"
        Me.Rb_New_Workbook.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(85, 365)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_DeleteColumns
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(335, 399)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_DeleteColumns"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Delete Columns"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Chlb_SelectColumns As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Ok As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Lbl_Workbook_Name As System.Windows.Forms.Label
    Friend WithEvents Btn_Browse As System.Windows.Forms.Button
    Friend WithEvents Txt_Workbook_Path As System.Windows.Forms.TextBox
    Friend WithEvents Txt_Workbook_Name As System.Windows.Forms.TextBox
    Friend WithEvents Rb_Active_Workbook As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_New_Workbook As System.Windows.Forms.RadioButton
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_tblName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
