<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Global_Find_Replace_1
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
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Global_Find_Replace_1))
        Me.Label_Status = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.SlNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WorkBookName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WorkSheetName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RangeCell = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FoundValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ReplaceValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FilePath = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Lbl_FoundResult = New System.Windows.Forms.Label()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_ReplaceAll = New System.Windows.Forms.Button()
        Me.Btn_FindAll = New System.Windows.Forms.Button()
        Me.Btn_Browse = New System.Windows.Forms.Button()
        Me.TextReplace = New System.Windows.Forms.TextBox()
        Me.TextFind = New System.Windows.Forms.TextBox()
        Me.TextBrowseFile = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Lbl_FindReplace = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label_Status
        '
        Me.Label_Status.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label_Status.AutoSize = True
        Me.Label_Status.Location = New System.Drawing.Point(11, 381)
        Me.Label_Status.Name = "Label_Status"
        Me.Label_Status.Size = New System.Drawing.Size(80, 13)
        Me.Label_Status.TabIndex = 49
        Me.Label_Status.Text = "Records Found"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SlNo, Me.WorkBookName, Me.WorkSheetName, Me.RangeCell, Me.FoundValue, Me.ReplaceValue, Me.FilePath})
        Me.DataGridView1.GridColor = System.Drawing.SystemColors.Control
        Me.DataGridView1.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.DataGridView1.Location = New System.Drawing.Point(14, 211)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle40.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle40.SelectionBackColor = System.Drawing.Color.Azure
        DataGridViewCellStyle40.SelectionForeColor = System.Drawing.Color.MediumBlue
        DataGridViewCellStyle40.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowsDefaultCellStyle = DataGridViewCellStyle40
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(677, 163)
        Me.DataGridView1.TabIndex = 48
        '
        'SlNo
        '
        Me.SlNo.HeaderText = "Sl.No"
        Me.SlNo.Name = "SlNo"
        Me.SlNo.ReadOnly = True
        Me.SlNo.Width = 58
        '
        'WorkBookName
        '
        Me.WorkBookName.HeaderText = "Workbook"
        Me.WorkBookName.Name = "WorkBookName"
        Me.WorkBookName.ReadOnly = True
        Me.WorkBookName.Width = 82
        '
        'WorkSheetName
        '
        Me.WorkSheetName.HeaderText = "Worksheet"
        Me.WorkSheetName.Name = "WorkSheetName"
        Me.WorkSheetName.ReadOnly = True
        Me.WorkSheetName.Width = 84
        '
        'RangeCell
        '
        Me.RangeCell.HeaderText = "Range"
        Me.RangeCell.Name = "RangeCell"
        Me.RangeCell.ReadOnly = True
        Me.RangeCell.Width = 64
        '
        'FoundValue
        '
        Me.FoundValue.HeaderText = "Value"
        Me.FoundValue.Name = "FoundValue"
        Me.FoundValue.ReadOnly = True
        Me.FoundValue.Width = 59
        '
        'ReplaceValue
        '
        Me.ReplaceValue.HeaderText = "Replaced"
        Me.ReplaceValue.Name = "ReplaceValue"
        Me.ReplaceValue.ReadOnly = True
        Me.ReplaceValue.Width = 78
        '
        'FilePath
        '
        Me.FilePath.HeaderText = "Path"
        Me.FilePath.Name = "FilePath"
        Me.FilePath.ReadOnly = True
        Me.FilePath.Width = 54
        '
        'Lbl_FoundResult
        '
        Me.Lbl_FoundResult.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Lbl_FoundResult.AutoSize = True
        Me.Lbl_FoundResult.Location = New System.Drawing.Point(11, 192)
        Me.Lbl_FoundResult.Name = "Lbl_FoundResult"
        Me.Lbl_FoundResult.Size = New System.Drawing.Size(76, 13)
        Me.Lbl_FoundResult.TabIndex = 47
        Me.Lbl_FoundResult.Text = "Found Result :"
        '
        'Btn_Help
        '
        Me.Btn_Help.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Btn_Help.Location = New System.Drawing.Point(14, 153)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Help.TabIndex = 46
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Btn_Cancel.Location = New System.Drawing.Point(617, 153)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(74, 23)
        Me.Btn_Cancel.TabIndex = 45
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_ReplaceAll
        '
        Me.Btn_ReplaceAll.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Btn_ReplaceAll.Location = New System.Drawing.Point(617, 118)
        Me.Btn_ReplaceAll.Name = "Btn_ReplaceAll"
        Me.Btn_ReplaceAll.Size = New System.Drawing.Size(74, 23)
        Me.Btn_ReplaceAll.TabIndex = 44
        Me.Btn_ReplaceAll.Text = "Replace All"
        Me.Btn_ReplaceAll.UseVisualStyleBackColor = True
        '
        'Btn_FindAll
        '
        Me.Btn_FindAll.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Btn_FindAll.Location = New System.Drawing.Point(617, 81)
        Me.Btn_FindAll.Name = "Btn_FindAll"
        Me.Btn_FindAll.Size = New System.Drawing.Size(74, 23)
        Me.Btn_FindAll.TabIndex = 43
        Me.Btn_FindAll.Text = "Find All"
        Me.Btn_FindAll.UseVisualStyleBackColor = True
        '
        'Btn_Browse
        '
        Me.Btn_Browse.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Btn_Browse.Location = New System.Drawing.Point(617, 43)
        Me.Btn_Browse.Name = "Btn_Browse"
        Me.Btn_Browse.Size = New System.Drawing.Size(74, 23)
        Me.Btn_Browse.TabIndex = 42
        Me.Btn_Browse.Text = "Browse"
        Me.Btn_Browse.UseVisualStyleBackColor = True
        '
        'TextReplace
        '
        Me.TextReplace.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextReplace.Location = New System.Drawing.Point(106, 118)
        Me.TextReplace.Name = "TextReplace"
        Me.TextReplace.Size = New System.Drawing.Size(401, 20)
        Me.TextReplace.TabIndex = 41
        '
        'TextFind
        '
        Me.TextFind.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextFind.Location = New System.Drawing.Point(106, 90)
        Me.TextFind.Name = "TextFind"
        Me.TextFind.Size = New System.Drawing.Size(401, 20)
        Me.TextFind.TabIndex = 40
        '
        'TextBrowseFile
        '
        Me.TextBrowseFile.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextBrowseFile.Enabled = False
        Me.TextBrowseFile.Location = New System.Drawing.Point(106, 43)
        Me.TextBrowseFile.Name = "TextBrowseFile"
        Me.TextBrowseFile.Size = New System.Drawing.Size(488, 20)
        Me.TextBrowseFile.TabIndex = 39
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 118)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 13)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "Replace :"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 37
        Me.Label2.Text = "Find :"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "Location :"
        '
        'Lbl_FindReplace
        '
        Me.Lbl_FindReplace.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Lbl_FindReplace.AutoSize = True
        Me.Lbl_FindReplace.Location = New System.Drawing.Point(11, 11)
        Me.Lbl_FindReplace.Name = "Lbl_FindReplace"
        Me.Lbl_FindReplace.Size = New System.Drawing.Size(97, 13)
        Me.Lbl_FindReplace.TabIndex = 35
        Me.Lbl_FindReplace.Text = "Find and Replace :"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.Label4.Location = New System.Drawing.Point(614, 27)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 50
        Me.Label4.Text = "STEP 1:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.Label5.Location = New System.Drawing.Point(103, 71)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 51
        Me.Label5.Text = "STEP 2:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.Label6.Location = New System.Drawing.Point(564, 121)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 52
        Me.Label6.Text = "STEP 3:"
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(95, 153)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 53
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_Global_Find_Replace_1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(702, 403)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label_Status)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Lbl_FoundResult)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_ReplaceAll)
        Me.Controls.Add(Me.Btn_FindAll)
        Me.Controls.Add(Me.Btn_Browse)
        Me.Controls.Add(Me.TextReplace)
        Me.Controls.Add(Me.TextFind)
        Me.Controls.Add(Me.TextBrowseFile)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Lbl_FindReplace)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Global_Find_Replace_1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Global Find and Replace"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label_Status As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents SlNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WorkBookName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WorkSheetName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RangeCell As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FoundValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ReplaceValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FilePath As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Lbl_FoundResult As System.Windows.Forms.Label
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_ReplaceAll As System.Windows.Forms.Button
    Friend WithEvents Btn_FindAll As System.Windows.Forms.Button
    Friend WithEvents Btn_Browse As System.Windows.Forms.Button
    Friend WithEvents TextReplace As System.Windows.Forms.TextBox
    Friend WithEvents TextFind As System.Windows.Forms.TextBox
    Friend WithEvents TextBrowseFile As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Lbl_FindReplace As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Btn_QuickTip As Button
End Class
