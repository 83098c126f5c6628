<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_TrimAndClean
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_TrimAndClean))
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Grp_SelectFlds = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Chk_SelectFlds = New System.Windows.Forms.CheckedListBox()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Rb_NewColumn = New System.Windows.Forms.RadioButton()
        Me.Rb_ExistingColumn = New System.Windows.Forms.RadioButton()
        Me.Chk_IdentifyChanges = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Grp_MultipleWorkBook = New System.Windows.Forms.GroupBox()
        Me.Btn_Browse = New System.Windows.Forms.Button()
        Me.Txt_SelectedPath = New System.Windows.Forms.TextBox()
        Me.Btn_SelectFiles = New System.Windows.Forms.Button()
        Me.Rb_MultipleWorkbook = New System.Windows.Forms.RadioButton()
        Me.Rb_ActiveWorkbook = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Chk_WB_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Chk_SelectWorkbook = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Btn_Add = New System.Windows.Forms.Button()
        Me.Chk_WS_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_SelectWorksheets = New System.Windows.Forms.CheckedListBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Rb_SingleWorkSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_MultipleWorkSheet = New System.Windows.Forms.RadioButton()
        Me.Grp_SelectFlds.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Grp_MultipleWorkBook.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(256, 558)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(65, 23)
        Me.Btn_OK.TabIndex = 117
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(5, 558)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Help.TabIndex = 120
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(78, 558)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(65, 23)
        Me.Btn_QuickTip.TabIndex = 121
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(9, 89)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 1
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Grp_SelectFlds
        '
        Me.Grp_SelectFlds.Controls.Add(Me.Label4)
        Me.Grp_SelectFlds.Controls.Add(Me.Chk_SelectAll)
        Me.Grp_SelectFlds.Controls.Add(Me.Chk_SelectFlds)
        Me.Grp_SelectFlds.Location = New System.Drawing.Point(5, 393)
        Me.Grp_SelectFlds.Name = "Grp_SelectFlds"
        Me.Grp_SelectFlds.Size = New System.Drawing.Size(386, 115)
        Me.Grp_SelectFlds.TabIndex = 116
        Me.Grp_SelectFlds.TabStop = False
        Me.Grp_SelectFlds.Text = "Select Fields :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(15, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 59
        Me.Label4.Text = "STEP 5:"
        '
        'Chk_SelectFlds
        '
        Me.Chk_SelectFlds.CheckOnClick = True
        Me.Chk_SelectFlds.FormattingEnabled = True
        Me.Chk_SelectFlds.Location = New System.Drawing.Point(81, 15)
        Me.Chk_SelectFlds.Name = "Chk_SelectFlds"
        Me.Chk_SelectFlds.Size = New System.Drawing.Size(272, 94)
        Me.Chk_SelectFlds.TabIndex = 0
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(327, 558)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Cancel.TabIndex = 119
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Rb_NewColumn)
        Me.GroupBox1.Controls.Add(Me.Rb_ExistingColumn)
        Me.GroupBox1.Controls.Add(Me.Chk_IdentifyChanges)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 514)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(385, 41)
        Me.GroupBox1.TabIndex = 122
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Dislpay Results In :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(14, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 124
        Me.Label5.Text = "STEP 6:"
        '
        'Rb_NewColumn
        '
        Me.Rb_NewColumn.AutoSize = True
        Me.Rb_NewColumn.Location = New System.Drawing.Point(176, 20)
        Me.Rb_NewColumn.Name = "Rb_NewColumn"
        Me.Rb_NewColumn.Size = New System.Drawing.Size(85, 17)
        Me.Rb_NewColumn.TabIndex = 1
        Me.Rb_NewColumn.Text = "New Column"
        Me.Rb_NewColumn.UseVisualStyleBackColor = True
        '
        'Rb_ExistingColumn
        '
        Me.Rb_ExistingColumn.AutoSize = True
        Me.Rb_ExistingColumn.Checked = True
        Me.Rb_ExistingColumn.Location = New System.Drawing.Point(67, 20)
        Me.Rb_ExistingColumn.Name = "Rb_ExistingColumn"
        Me.Rb_ExistingColumn.Size = New System.Drawing.Size(99, 17)
        Me.Rb_ExistingColumn.TabIndex = 0
        Me.Rb_ExistingColumn.TabStop = True
        Me.Rb_ExistingColumn.Text = "Existing Column"
        Me.Rb_ExistingColumn.UseVisualStyleBackColor = True
        '
        'Chk_IdentifyChanges
        '
        Me.Chk_IdentifyChanges.AutoSize = True
        Me.Chk_IdentifyChanges.Enabled = False
        Me.Chk_IdentifyChanges.Location = New System.Drawing.Point(271, 20)
        Me.Chk_IdentifyChanges.Name = "Chk_IdentifyChanges"
        Me.Chk_IdentifyChanges.Size = New System.Drawing.Size(105, 17)
        Me.Chk_IdentifyChanges.TabIndex = 123
        Me.Chk_IdentifyChanges.Text = "Identify Changes"
        Me.Chk_IdentifyChanges.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Grp_MultipleWorkBook)
        Me.GroupBox3.Controls.Add(Me.Rb_MultipleWorkbook)
        Me.GroupBox3.Controls.Add(Me.Rb_ActiveWorkbook)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 1)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(385, 86)
        Me.GroupBox3.TabIndex = 126
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Select Workbook :"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(14, 17)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 13)
        Me.Label12.TabIndex = 58
        Me.Label12.Text = "STEP 1:"
        '
        'Grp_MultipleWorkBook
        '
        Me.Grp_MultipleWorkBook.Controls.Add(Me.Btn_Browse)
        Me.Grp_MultipleWorkBook.Controls.Add(Me.Txt_SelectedPath)
        Me.Grp_MultipleWorkBook.Controls.Add(Me.Btn_SelectFiles)
        Me.Grp_MultipleWorkBook.Location = New System.Drawing.Point(20, 29)
        Me.Grp_MultipleWorkBook.Name = "Grp_MultipleWorkBook"
        Me.Grp_MultipleWorkBook.Size = New System.Drawing.Size(356, 55)
        Me.Grp_MultipleWorkBook.TabIndex = 2
        Me.Grp_MultipleWorkBook.TabStop = False
        Me.Grp_MultipleWorkBook.Visible = False
        '
        'Btn_Browse
        '
        Me.Btn_Browse.Location = New System.Drawing.Point(279, 30)
        Me.Btn_Browse.Name = "Btn_Browse"
        Me.Btn_Browse.Size = New System.Drawing.Size(70, 23)
        Me.Btn_Browse.TabIndex = 16
        Me.Btn_Browse.Text = "Browse"
        Me.Btn_Browse.UseVisualStyleBackColor = True
        '
        'Txt_SelectedPath
        '
        Me.Txt_SelectedPath.Location = New System.Drawing.Point(3, 9)
        Me.Txt_SelectedPath.Name = "Txt_SelectedPath"
        Me.Txt_SelectedPath.Size = New System.Drawing.Size(345, 20)
        Me.Txt_SelectedPath.TabIndex = 1
        '
        'Btn_SelectFiles
        '
        Me.Btn_SelectFiles.Location = New System.Drawing.Point(193, 30)
        Me.Btn_SelectFiles.Name = "Btn_SelectFiles"
        Me.Btn_SelectFiles.Size = New System.Drawing.Size(80, 23)
        Me.Btn_SelectFiles.TabIndex = 15
        Me.Btn_SelectFiles.Text = "Select Files"
        Me.Btn_SelectFiles.UseVisualStyleBackColor = True
        '
        'Rb_MultipleWorkbook
        '
        Me.Rb_MultipleWorkbook.AutoSize = True
        Me.Rb_MultipleWorkbook.Location = New System.Drawing.Point(233, 14)
        Me.Rb_MultipleWorkbook.Name = "Rb_MultipleWorkbook"
        Me.Rb_MultipleWorkbook.Size = New System.Drawing.Size(61, 17)
        Me.Rb_MultipleWorkbook.TabIndex = 1
        Me.Rb_MultipleWorkbook.Text = "Multiple"
        Me.Rb_MultipleWorkbook.UseVisualStyleBackColor = True
        '
        'Rb_ActiveWorkbook
        '
        Me.Rb_ActiveWorkbook.AutoSize = True
        Me.Rb_ActiveWorkbook.Checked = True
        Me.Rb_ActiveWorkbook.Location = New System.Drawing.Point(87, 14)
        Me.Rb_ActiveWorkbook.Name = "Rb_ActiveWorkbook"
        Me.Rb_ActiveWorkbook.Size = New System.Drawing.Size(55, 17)
        Me.Rb_ActiveWorkbook.TabIndex = 0
        Me.Rb_ActiveWorkbook.TabStop = True
        Me.Rb_ActiveWorkbook.Text = "Active"
        Me.Rb_ActiveWorkbook.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Chk_WB_SelectAll)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Chk_SelectWorkbook)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 138)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(385, 106)
        Me.GroupBox2.TabIndex = 125
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Workbooks :"
        '
        'Chk_WB_SelectAll
        '
        Me.Chk_WB_SelectAll.AutoSize = True
        Me.Chk_WB_SelectAll.Location = New System.Drawing.Point(9, 78)
        Me.Chk_WB_SelectAll.Name = "Chk_WB_SelectAll"
        Me.Chk_WB_SelectAll.Size = New System.Drawing.Size(69, 17)
        Me.Chk_WB_SelectAll.TabIndex = 59
        Me.Chk_WB_SelectAll.Text = "Select all"
        Me.Chk_WB_SelectAll.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(14, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 58
        Me.Label1.Text = "STEP 2:"
        '
        'Chk_SelectWorkbook
        '
        Me.Chk_SelectWorkbook.CheckOnClick = True
        Me.Chk_SelectWorkbook.FormattingEnabled = True
        Me.Chk_SelectWorkbook.Location = New System.Drawing.Point(80, 19)
        Me.Chk_SelectWorkbook.Name = "Chk_SelectWorkbook"
        Me.Chk_SelectWorkbook.Size = New System.Drawing.Size(272, 79)
        Me.Chk_SelectWorkbook.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.Btn_Add)
        Me.GroupBox4.Controls.Add(Me.Chk_WS_SelectAll)
        Me.GroupBox4.Controls.Add(Me.Chk_SelectWorksheets)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 249)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(385, 132)
        Me.GroupBox4.TabIndex = 124
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Select Worksheets :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(324, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 59
        Me.Label3.Text = "STEP 4:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(14, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 59
        Me.Label2.Text = "STEP 3:"
        '
        'Btn_Add
        '
        Me.Btn_Add.Location = New System.Drawing.Point(316, 103)
        Me.Btn_Add.Name = "Btn_Add"
        Me.Btn_Add.Size = New System.Drawing.Size(63, 23)
        Me.Btn_Add.TabIndex = 17
        Me.Btn_Add.Text = "Add"
        Me.Btn_Add.UseVisualStyleBackColor = True
        '
        'Chk_WS_SelectAll
        '
        Me.Chk_WS_SelectAll.AutoSize = True
        Me.Chk_WS_SelectAll.Location = New System.Drawing.Point(9, 106)
        Me.Chk_WS_SelectAll.Name = "Chk_WS_SelectAll"
        Me.Chk_WS_SelectAll.Size = New System.Drawing.Size(69, 17)
        Me.Chk_WS_SelectAll.TabIndex = 3
        Me.Chk_WS_SelectAll.Text = "Select all"
        Me.Chk_WS_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_SelectWorksheets
        '
        Me.Chk_SelectWorksheets.CheckOnClick = True
        Me.Chk_SelectWorksheets.FormattingEnabled = True
        Me.Chk_SelectWorksheets.Location = New System.Drawing.Point(80, 17)
        Me.Chk_SelectWorksheets.Name = "Chk_SelectWorksheets"
        Me.Chk_SelectWorksheets.Size = New System.Drawing.Size(231, 109)
        Me.Chk_SelectWorksheets.TabIndex = 2
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Rb_MultipleWorkSheet)
        Me.GroupBox5.Controls.Add(Me.Rb_SingleWorkSheet)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 93)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(385, 39)
        Me.GroupBox5.TabIndex = 127
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Select Worksheet :"
        '
        'Rb_SingleWorkSheet
        '
        Me.Rb_SingleWorkSheet.AutoSize = True
        Me.Rb_SingleWorkSheet.Checked = True
        Me.Rb_SingleWorkSheet.Location = New System.Drawing.Point(87, 16)
        Me.Rb_SingleWorkSheet.Name = "Rb_SingleWorkSheet"
        Me.Rb_SingleWorkSheet.Size = New System.Drawing.Size(54, 17)
        Me.Rb_SingleWorkSheet.TabIndex = 0
        Me.Rb_SingleWorkSheet.TabStop = True
        Me.Rb_SingleWorkSheet.Text = "Single"
        Me.Rb_SingleWorkSheet.UseVisualStyleBackColor = True
        '
        'Rb_MultipleWorkSheet
        '
        Me.Rb_MultipleWorkSheet.AutoSize = True
        Me.Rb_MultipleWorkSheet.Location = New System.Drawing.Point(233, 16)
        Me.Rb_MultipleWorkSheet.Name = "Rb_MultipleWorkSheet"
        Me.Rb_MultipleWorkSheet.Size = New System.Drawing.Size(61, 17)
        Me.Rb_MultipleWorkSheet.TabIndex = 1
        Me.Rb_MultipleWorkSheet.TabStop = True
        Me.Rb_MultipleWorkSheet.Text = "Multiple"
        Me.Rb_MultipleWorkSheet.UseVisualStyleBackColor = True
        '
        'Frm_TrimAndClean
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(397, 583)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Grp_SelectFlds)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_TrimAndClean"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Trim And Clean"
        Me.Grp_SelectFlds.ResumeLayout(False)
        Me.Grp_SelectFlds.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Grp_MultipleWorkBook.ResumeLayout(False)
        Me.Grp_MultipleWorkBook.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Grp_SelectFlds As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SelectFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ExistingColumn As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_NewColumn As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_IdentifyChanges As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_MultipleWorkBook As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_Browse As System.Windows.Forms.Button
    Friend WithEvents Txt_SelectedPath As System.Windows.Forms.TextBox
    Friend WithEvents Btn_SelectFiles As System.Windows.Forms.Button
    Friend WithEvents Rb_MultipleWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ActiveWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SelectWorkbook As System.Windows.Forms.CheckedListBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_SelectWorksheets As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_WS_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Btn_Add As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Chk_WB_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_MultipleWorkSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SingleWorkSheet As System.Windows.Forms.RadioButton
End Class
