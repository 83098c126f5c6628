<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmJoinFiles1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmJoinFiles1))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Cbo_SecFile = New System.Windows.Forms.ComboBox()
        Me.Chk_MultipleWb = New System.Windows.Forms.CheckedListBox()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_AllPriFile = New System.Windows.Forms.CheckBox()
        Me.Chk_SecFile = New System.Windows.Forms.CheckBox()
        Me.Chk_PriFile = New System.Windows.Forms.CheckBox()
        Me.Chk_MatchBothTabl = New System.Windows.Forms.CheckBox()
        Me.Btn_Remove = New System.Windows.Forms.Button()
        Me.lst_Cond = New System.Windows.Forms.ListBox()
        Me.Btn_Eql = New System.Windows.Forms.Button()
        Me.lst_SecFld = New System.Windows.Forms.ListBox()
        Me.lst_PriFld = New System.Windows.Forms.ListBox()
        Me.Cbo_PriFile = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Cbo_ActiveWb_Name = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Rb_ActiveWorkbook = New System.Windows.Forms.RadioButton()
        Me.Rb_MultipleWorkbook = New System.Windows.Forms.RadioButton()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Ok = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.Chk_AllRecordsBoth = New System.Windows.Forms.CheckBox()
        Me.Chk_UnmatchBoth = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_AllRecordsBoth)
        Me.GroupBox1.Controls.Add(Me.Chk_UnmatchBoth)
        Me.GroupBox1.Controls.Add(Me.DataGridView2)
        Me.GroupBox1.Controls.Add(Me.Cbo_SecFile)
        Me.GroupBox1.Controls.Add(Me.Chk_MultipleWb)
        Me.GroupBox1.Controls.Add(Me.Chk_SelectAll)
        Me.GroupBox1.Controls.Add(Me.Chk_AllPriFile)
        Me.GroupBox1.Controls.Add(Me.Chk_SecFile)
        Me.GroupBox1.Controls.Add(Me.Chk_PriFile)
        Me.GroupBox1.Controls.Add(Me.Chk_MatchBothTabl)
        Me.GroupBox1.Controls.Add(Me.Btn_Remove)
        Me.GroupBox1.Controls.Add(Me.lst_Cond)
        Me.GroupBox1.Controls.Add(Me.Btn_Eql)
        Me.GroupBox1.Controls.Add(Me.lst_SecFld)
        Me.GroupBox1.Controls.Add(Me.lst_PriFld)
        Me.GroupBox1.Controls.Add(Me.Cbo_PriFile)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Cbo_ActiveWb_Name)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 37)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(559, 414)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Multiple Workbooks"
        '
        'Cbo_SecFile
        '
        Me.Cbo_SecFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_SecFile.FormattingEnabled = True
        Me.Cbo_SecFile.Location = New System.Drawing.Point(332, 144)
        Me.Cbo_SecFile.Name = "Cbo_SecFile"
        Me.Cbo_SecFile.Size = New System.Drawing.Size(205, 21)
        Me.Cbo_SecFile.TabIndex = 25
        '
        'Chk_MultipleWb
        '
        Me.Chk_MultipleWb.CheckOnClick = True
        Me.Chk_MultipleWb.FormattingEnabled = True
        Me.Chk_MultipleWb.Location = New System.Drawing.Point(332, 36)
        Me.Chk_MultipleWb.Name = "Chk_MultipleWb"
        Me.Chk_MultipleWb.Size = New System.Drawing.Size(205, 79)
        Me.Chk_MultipleWb.TabIndex = 24
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(28, 387)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 22
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_AllPriFile
        '
        Me.Chk_AllPriFile.AutoSize = True
        Me.Chk_AllPriFile.Location = New System.Drawing.Point(305, 337)
        Me.Chk_AllPriFile.Name = "Chk_AllPriFile"
        Me.Chk_AllPriFile.Size = New System.Drawing.Size(147, 17)
        Me.Chk_AllPriFile.TabIndex = 20
        Me.Chk_AllPriFile.Text = "All Records in Primary File"
        Me.Chk_AllPriFile.UseVisualStyleBackColor = True
        '
        'Chk_SecFile
        '
        Me.Chk_SecFile.AutoSize = True
        Me.Chk_SecFile.Location = New System.Drawing.Point(305, 362)
        Me.Chk_SecFile.Name = "Chk_SecFile"
        Me.Chk_SecFile.Size = New System.Drawing.Size(235, 17)
        Me.Chk_SecFile.TabIndex = 19
        Me.Chk_SecFile.Text = "Records in Secondary File not in Primary File"
        Me.Chk_SecFile.UseVisualStyleBackColor = True
        '
        'Chk_PriFile
        '
        Me.Chk_PriFile.AutoSize = True
        Me.Chk_PriFile.Location = New System.Drawing.Point(28, 362)
        Me.Chk_PriFile.Name = "Chk_PriFile"
        Me.Chk_PriFile.Size = New System.Drawing.Size(235, 17)
        Me.Chk_PriFile.TabIndex = 18
        Me.Chk_PriFile.Text = "Records in Primary File not in Secondary File"
        Me.Chk_PriFile.UseVisualStyleBackColor = True
        '
        'Chk_MatchBothTabl
        '
        Me.Chk_MatchBothTabl.AutoSize = True
        Me.Chk_MatchBothTabl.Location = New System.Drawing.Point(28, 337)
        Me.Chk_MatchBothTabl.Name = "Chk_MatchBothTabl"
        Me.Chk_MatchBothTabl.Size = New System.Drawing.Size(217, 17)
        Me.Chk_MatchBothTabl.TabIndex = 16
        Me.Chk_MatchBothTabl.Text = "Only Matched Records from both Tables"
        Me.Chk_MatchBothTabl.UseVisualStyleBackColor = True
        '
        'Btn_Remove
        '
        Me.Btn_Remove.Location = New System.Drawing.Point(462, 308)
        Me.Btn_Remove.Name = "Btn_Remove"
        Me.Btn_Remove.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Remove.TabIndex = 15
        Me.Btn_Remove.Text = "Remove"
        Me.Btn_Remove.UseVisualStyleBackColor = True
        '
        'lst_Cond
        '
        Me.lst_Cond.FormattingEnabled = True
        Me.lst_Cond.Location = New System.Drawing.Point(28, 274)
        Me.lst_Cond.Name = "lst_Cond"
        Me.lst_Cond.Size = New System.Drawing.Size(509, 30)
        Me.lst_Cond.TabIndex = 14
        '
        'Btn_Eql
        '
        Me.Btn_Eql.Location = New System.Drawing.Point(248, 143)
        Me.Btn_Eql.Name = "Btn_Eql"
        Me.Btn_Eql.Size = New System.Drawing.Size(61, 23)
        Me.Btn_Eql.TabIndex = 11
        Me.Btn_Eql.Text = "="
        Me.Btn_Eql.UseVisualStyleBackColor = True
        '
        'lst_SecFld
        '
        Me.lst_SecFld.FormattingEnabled = True
        Me.lst_SecFld.Location = New System.Drawing.Point(332, 173)
        Me.lst_SecFld.Name = "lst_SecFld"
        Me.lst_SecFld.Size = New System.Drawing.Size(205, 95)
        Me.lst_SecFld.TabIndex = 10
        '
        'lst_PriFld
        '
        Me.lst_PriFld.FormattingEnabled = True
        Me.lst_PriFld.Location = New System.Drawing.Point(28, 108)
        Me.lst_PriFld.Name = "lst_PriFld"
        Me.lst_PriFld.Size = New System.Drawing.Size(200, 160)
        Me.lst_PriFld.TabIndex = 9
        '
        'Cbo_PriFile
        '
        Me.Cbo_PriFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_PriFile.FormattingEnabled = True
        Me.Cbo_PriFile.Location = New System.Drawing.Point(28, 81)
        Me.Cbo_PriFile.Name = "Cbo_PriFile"
        Me.Cbo_PriFile.Size = New System.Drawing.Size(200, 21)
        Me.Cbo_PriFile.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(25, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Primary File"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(329, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Secondary File"
        '
        'Cbo_ActiveWb_Name
        '
        Me.Cbo_ActiveWb_Name.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_ActiveWb_Name.FormattingEnabled = True
        Me.Cbo_ActiveWb_Name.Location = New System.Drawing.Point(28, 36)
        Me.Cbo_ActiveWb_Name.Name = "Cbo_ActiveWb_Name"
        Me.Cbo_ActiveWb_Name.Size = New System.Drawing.Size(200, 21)
        Me.Cbo_ActiveWb_Name.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(25, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Active Workbook Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(329, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Multiple Workbooks List"
        '
        'Rb_ActiveWorkbook
        '
        Me.Rb_ActiveWorkbook.AutoSize = True
        Me.Rb_ActiveWorkbook.Checked = True
        Me.Rb_ActiveWorkbook.Location = New System.Drawing.Point(40, 9)
        Me.Rb_ActiveWorkbook.Name = "Rb_ActiveWorkbook"
        Me.Rb_ActiveWorkbook.Size = New System.Drawing.Size(108, 17)
        Me.Rb_ActiveWorkbook.TabIndex = 3
        Me.Rb_ActiveWorkbook.TabStop = True
        Me.Rb_ActiveWorkbook.Text = "Active Workbook"
        Me.Rb_ActiveWorkbook.UseVisualStyleBackColor = True
        '
        'Rb_MultipleWorkbook
        '
        Me.Rb_MultipleWorkbook.AutoSize = True
        Me.Rb_MultipleWorkbook.Location = New System.Drawing.Point(204, 9)
        Me.Rb_MultipleWorkbook.Name = "Rb_MultipleWorkbook"
        Me.Rb_MultipleWorkbook.Size = New System.Drawing.Size(119, 17)
        Me.Rb_MultipleWorkbook.TabIndex = 4
        Me.Rb_MultipleWorkbook.Text = "Multiple Workbooks"
        Me.Rb_MultipleWorkbook.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(496, 457)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 8
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Ok
        '
        Me.Btn_Ok.Location = New System.Drawing.Point(408, 457)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Ok.TabIndex = 7
        Me.Btn_Ok.Text = "OK"
        Me.Btn_Ok.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(12, 457)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Help.TabIndex = 6
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AllowUserToOrderColumns = True
        Me.DataGridView2.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Location = New System.Drawing.Point(254, 185)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.Size = New System.Drawing.Size(51, 30)
        Me.DataGridView2.TabIndex = 26
        Me.DataGridView2.Visible = False
        '
        'Chk_AllRecordsBoth
        '
        Me.Chk_AllRecordsBoth.AutoSize = True
        Me.Chk_AllRecordsBoth.Location = New System.Drawing.Point(339, 387)
        Me.Chk_AllRecordsBoth.Name = "Chk_AllRecordsBoth"
        Me.Chk_AllRecordsBoth.Size = New System.Drawing.Size(140, 17)
        Me.Chk_AllRecordsBoth.TabIndex = 28
        Me.Chk_AllRecordsBoth.Text = "All Records in Both Files"
        Me.Chk_AllRecordsBoth.UseVisualStyleBackColor = True
        Me.Chk_AllRecordsBoth.Visible = False
        '
        'Chk_UnmatchBoth
        '
        Me.Chk_UnmatchBoth.AutoSize = True
        Me.Chk_UnmatchBoth.Location = New System.Drawing.Point(127, 387)
        Me.Chk_UnmatchBoth.Name = "Chk_UnmatchBoth"
        Me.Chk_UnmatchBoth.Size = New System.Drawing.Size(206, 17)
        Me.Chk_UnmatchBoth.TabIndex = 27
        Me.Chk_UnmatchBoth.Text = "Unmatched Records from both Tables"
        Me.Chk_UnmatchBoth.UseVisualStyleBackColor = True
        Me.Chk_UnmatchBoth.Visible = False
        '
        'FrmJoinFiles1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 486)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Rb_ActiveWorkbook)
        Me.Controls.Add(Me.Rb_MultipleWorkbook)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmJoinFiles1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Join Files Test"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Cbo_SecFile As System.Windows.Forms.ComboBox
    Friend WithEvents Chk_MultipleWb As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_AllPriFile As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SecFile As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_PriFile As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_MatchBothTabl As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_Remove As System.Windows.Forms.Button
    Friend WithEvents lst_Cond As System.Windows.Forms.ListBox
    Friend WithEvents Btn_Eql As System.Windows.Forms.Button
    Friend WithEvents lst_SecFld As System.Windows.Forms.ListBox
    Friend WithEvents lst_PriFld As System.Windows.Forms.ListBox
    Friend WithEvents Cbo_PriFile As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Cbo_ActiveWb_Name As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Rb_ActiveWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_MultipleWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Ok As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents Chk_AllRecordsBoth As CheckBox
    Friend WithEvents Chk_UnmatchBoth As CheckBox
End Class
