<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SampleFunction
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_SampleFunction))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_SelectWorksheets = New System.Windows.Forms.CheckedListBox()
        Me.Txt_SelectedPath = New System.Windows.Forms.TextBox()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectWorkbook = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Grp_MultipleWorkBook = New System.Windows.Forms.GroupBox()
        Me.Btn_Browse = New System.Windows.Forms.Button()
        Me.Btn_SelectFiles = New System.Windows.Forms.Button()
        Me.Rb_MultipleWorkbook = New System.Windows.Forms.RadioButton()
        Me.Rb_ActiveWorkbook = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Grp_MultipleWorkBook.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_SelectAll)
        Me.GroupBox1.Controls.Add(Me.Chk_SelectWorksheets)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 242)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(396, 200)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Worksheets :"
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(71, 177)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(69, 17)
        Me.Chk_SelectAll.TabIndex = 3
        Me.Chk_SelectAll.Text = "Select all"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_SelectWorksheets
        '
        Me.Chk_SelectWorksheets.CheckOnClick = True
        Me.Chk_SelectWorksheets.FormattingEnabled = True
        Me.Chk_SelectWorksheets.Location = New System.Drawing.Point(71, 19)
        Me.Chk_SelectWorksheets.Name = "Chk_SelectWorksheets"
        Me.Chk_SelectWorksheets.Size = New System.Drawing.Size(278, 154)
        Me.Chk_SelectWorksheets.TabIndex = 2
        '
        'Txt_SelectedPath
        '
        Me.Txt_SelectedPath.Location = New System.Drawing.Point(27, 14)
        Me.Txt_SelectedPath.Name = "Txt_SelectedPath"
        Me.Txt_SelectedPath.Size = New System.Drawing.Size(345, 20)
        Me.Txt_SelectedPath.TabIndex = 1
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(6, 444)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(65, 25)
        Me.Btn_Help.TabIndex = 14
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(77, 444)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(65, 25)
        Me.Btn_QuickTip.TabIndex = 13
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(269, 444)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(65, 25)
        Me.Btn_OK.TabIndex = 12
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(339, 444)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(65, 25)
        Me.Btn_Cancel.TabIndex = 11
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Chk_SelectWorkbook)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 117)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(396, 119)
        Me.GroupBox2.TabIndex = 54
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Workbooks :"
        '
        'Chk_SelectWorkbook
        '
        Me.Chk_SelectWorkbook.CheckOnClick = True
        Me.Chk_SelectWorkbook.FormattingEnabled = True
        Me.Chk_SelectWorkbook.Location = New System.Drawing.Point(71, 19)
        Me.Chk_SelectWorkbook.Name = "Chk_SelectWorkbook"
        Me.Chk_SelectWorkbook.Size = New System.Drawing.Size(278, 94)
        Me.Chk_SelectWorkbook.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Grp_MultipleWorkBook)
        Me.GroupBox3.Controls.Add(Me.Rb_MultipleWorkbook)
        Me.GroupBox3.Controls.Add(Me.Rb_ActiveWorkbook)
        Me.GroupBox3.Location = New System.Drawing.Point(7, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(396, 103)
        Me.GroupBox3.TabIndex = 55
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Select Option :"
        '
        'Grp_MultipleWorkBook
        '
        Me.Grp_MultipleWorkBook.Controls.Add(Me.Btn_Browse)
        Me.Grp_MultipleWorkBook.Controls.Add(Me.Txt_SelectedPath)
        Me.Grp_MultipleWorkBook.Controls.Add(Me.Btn_SelectFiles)
        Me.Grp_MultipleWorkBook.Location = New System.Drawing.Point(14, 36)
        Me.Grp_MultipleWorkBook.Name = "Grp_MultipleWorkBook"
        Me.Grp_MultipleWorkBook.Size = New System.Drawing.Size(380, 65)
        Me.Grp_MultipleWorkBook.TabIndex = 2
        Me.Grp_MultipleWorkBook.TabStop = False
        Me.Grp_MultipleWorkBook.Visible = False
        '
        'Btn_Browse
        '
        Me.Btn_Browse.Location = New System.Drawing.Point(302, 38)
        Me.Btn_Browse.Name = "Btn_Browse"
        Me.Btn_Browse.Size = New System.Drawing.Size(70, 23)
        Me.Btn_Browse.TabIndex = 16
        Me.Btn_Browse.Text = "Browse"
        Me.Btn_Browse.UseVisualStyleBackColor = True
        '
        'Btn_SelectFiles
        '
        Me.Btn_SelectFiles.Location = New System.Drawing.Point(216, 38)
        Me.Btn_SelectFiles.Name = "Btn_SelectFiles"
        Me.Btn_SelectFiles.Size = New System.Drawing.Size(80, 23)
        Me.Btn_SelectFiles.TabIndex = 15
        Me.Btn_SelectFiles.Text = "Select Files"
        Me.Btn_SelectFiles.UseVisualStyleBackColor = True
        '
        'Rb_MultipleWorkbook
        '
        Me.Rb_MultipleWorkbook.AutoSize = True
        Me.Rb_MultipleWorkbook.Location = New System.Drawing.Point(231, 18)
        Me.Rb_MultipleWorkbook.Name = "Rb_MultipleWorkbook"
        Me.Rb_MultipleWorkbook.Size = New System.Drawing.Size(114, 17)
        Me.Rb_MultipleWorkbook.TabIndex = 1
        Me.Rb_MultipleWorkbook.Text = "Multiple Workbook"
        Me.Rb_MultipleWorkbook.UseVisualStyleBackColor = True
        '
        'Rb_ActiveWorkbook
        '
        Me.Rb_ActiveWorkbook.AutoSize = True
        Me.Rb_ActiveWorkbook.Checked = True
        Me.Rb_ActiveWorkbook.Location = New System.Drawing.Point(71, 18)
        Me.Rb_ActiveWorkbook.Name = "Rb_ActiveWorkbook"
        Me.Rb_ActiveWorkbook.Size = New System.Drawing.Size(108, 17)
        Me.Rb_ActiveWorkbook.TabIndex = 0
        Me.Rb_ActiveWorkbook.TabStop = True
        Me.Rb_ActiveWorkbook.Text = "Active Workbook"
        Me.Rb_ActiveWorkbook.UseVisualStyleBackColor = True
        '
        'Frm_SampleFunction
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(409, 471)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_SampleFunction"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "eLambda"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Grp_MultipleWorkBook.ResumeLayout(False)
        Me.Grp_MultipleWorkBook.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Chk_SelectAll As CheckBox
    Friend WithEvents Chk_SelectWorksheets As CheckedListBox
    Friend WithEvents Btn_Help As Button
    Friend WithEvents Btn_QuickTip As Button
    Friend WithEvents Btn_OK As Button
    Friend WithEvents Btn_Cancel As Button
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Chk_SelectWorkbook As CheckedListBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Rb_MultipleWorkbook As RadioButton
    Friend WithEvents Rb_ActiveWorkbook As RadioButton
    Friend WithEvents Txt_SelectedPath As TextBox
    Friend WithEvents Btn_SelectFiles As Button
    Friend WithEvents Grp_MultipleWorkBook As GroupBox
    Friend WithEvents Btn_Browse As Button
End Class
