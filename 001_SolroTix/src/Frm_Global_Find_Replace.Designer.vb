<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Global_Find_Replace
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Global_Find_Replace))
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
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.SlNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WorkBookName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WorkSheetName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RangeCell = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FoundValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ReplaceValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FilePath = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Label_Status = New System.Windows.Forms.Label()
        Me.TLP_Main = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Lbl_FoundResult = New System.Windows.Forms.Label()
        Me.Lbl_FindReplace = New System.Windows.Forms.Label()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TLP_Main.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_Help
        '
        Me.Btn_Help.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Btn_Help.Location = New System.Drawing.Point(3, 147)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Help.TabIndex = 10
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Btn_Cancel.Location = New System.Drawing.Point(604, 147)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(74, 23)
        Me.Btn_Cancel.TabIndex = 9
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_ReplaceAll
        '
        Me.Btn_ReplaceAll.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Btn_ReplaceAll.Location = New System.Drawing.Point(604, 101)
        Me.Btn_ReplaceAll.Name = "Btn_ReplaceAll"
        Me.Btn_ReplaceAll.Size = New System.Drawing.Size(74, 23)
        Me.Btn_ReplaceAll.TabIndex = 8
        Me.Btn_ReplaceAll.Text = "Replace All"
        Me.Btn_ReplaceAll.UseVisualStyleBackColor = True
        '
        'Btn_FindAll
        '
        Me.Btn_FindAll.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Btn_FindAll.Location = New System.Drawing.Point(604, 56)
        Me.Btn_FindAll.Name = "Btn_FindAll"
        Me.Btn_FindAll.Size = New System.Drawing.Size(74, 23)
        Me.Btn_FindAll.TabIndex = 7
        Me.Btn_FindAll.Text = "Find All"
        Me.Btn_FindAll.UseVisualStyleBackColor = True
        '
        'Btn_Browse
        '
        Me.Btn_Browse.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Btn_Browse.Location = New System.Drawing.Point(604, 11)
        Me.Btn_Browse.Name = "Btn_Browse"
        Me.Btn_Browse.Size = New System.Drawing.Size(74, 23)
        Me.Btn_Browse.TabIndex = 6
        Me.Btn_Browse.Text = "Browse"
        Me.Btn_Browse.UseVisualStyleBackColor = True
        '
        'TextReplace
        '
        Me.TextReplace.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextReplace.Location = New System.Drawing.Point(93, 102)
        Me.TextReplace.Name = "TextReplace"
        Me.TextReplace.Size = New System.Drawing.Size(401, 20)
        Me.TextReplace.TabIndex = 5
        '
        'TextFind
        '
        Me.TextFind.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TextFind.Location = New System.Drawing.Point(93, 57)
        Me.TextFind.Name = "TextFind"
        Me.TextFind.Size = New System.Drawing.Size(401, 20)
        Me.TextFind.TabIndex = 4
        '
        'TextBrowseFile
        '
        Me.TextBrowseFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBrowseFile.Enabled = False
        Me.TextBrowseFile.Location = New System.Drawing.Point(93, 12)
        Me.TextBrowseFile.Name = "TextBrowseFile"
        Me.TextBrowseFile.Size = New System.Drawing.Size(505, 20)
        Me.TextBrowseFile.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 106)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Replace :"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Find :"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Location :"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SlNo, Me.WorkBookName, Me.WorkSheetName, Me.RangeCell, Me.FoundValue, Me.ReplaceValue, Me.FilePath})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.GridColor = System.Drawing.SystemColors.Control
        Me.DataGridView1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.DataGridView1.Location = New System.Drawing.Point(3, 232)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Azure
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.MediumBlue
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(681, 163)
        Me.DataGridView1.TabIndex = 0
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
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Sl.No"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 58
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Workbook"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 82
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Worksheet"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 84
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Range"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 64
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 59
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Replaced"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Width = 78
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Path"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Width = 54
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Label_Status
        '
        Me.Label_Status.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label_Status.AutoSize = True
        Me.Label_Status.Location = New System.Drawing.Point(3, 407)
        Me.Label_Status.Name = "Label_Status"
        Me.Label_Status.Size = New System.Drawing.Size(80, 13)
        Me.Label_Status.TabIndex = 2
        Me.Label_Status.Text = "Records Found"
        '
        'TLP_Main
        '
        Me.TLP_Main.ColumnCount = 1
        Me.TLP_Main.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP_Main.Controls.Add(Me.DataGridView1, 0, 3)
        Me.TLP_Main.Controls.Add(Me.Label_Status, 0, 4)
        Me.TLP_Main.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TLP_Main.Controls.Add(Me.Lbl_FoundResult, 0, 2)
        Me.TLP_Main.Controls.Add(Me.Lbl_FindReplace, 0, 0)
        Me.TLP_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLP_Main.Location = New System.Drawing.Point(0, 0)
        Me.TLP_Main.Name = "TLP_Main"
        Me.TLP_Main.RowCount = 5
        Me.TLP_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TLP_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TLP_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 169.0!))
        Me.TLP_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TLP_Main.Size = New System.Drawing.Size(687, 429)
        Me.TLP_Main.TabIndex = 3
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Help, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Browse, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TextReplace, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Cancel, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TextFind, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_FindAll, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBrowseFile, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_ReplaceAll, 2, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 23)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(681, 183)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Lbl_FoundResult
        '
        Me.Lbl_FoundResult.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Lbl_FoundResult.AutoSize = True
        Me.Lbl_FoundResult.Location = New System.Drawing.Point(3, 212)
        Me.Lbl_FoundResult.Name = "Lbl_FoundResult"
        Me.Lbl_FoundResult.Size = New System.Drawing.Size(76, 13)
        Me.Lbl_FoundResult.TabIndex = 3
        Me.Lbl_FoundResult.Text = "Found Result :"
        '
        'Lbl_FindReplace
        '
        Me.Lbl_FindReplace.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Lbl_FindReplace.AutoSize = True
        Me.Lbl_FindReplace.Location = New System.Drawing.Point(3, 3)
        Me.Lbl_FindReplace.Name = "Lbl_FindReplace"
        Me.Lbl_FindReplace.Size = New System.Drawing.Size(97, 13)
        Me.Lbl_FindReplace.TabIndex = 4
        Me.Lbl_FindReplace.Text = "Find and Replace :"
        '
        'Frm_Global_Find_Replace
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(687, 429)
        Me.Controls.Add(Me.TLP_Main)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Global_Find_Replace"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Global Find and Replace"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TLP_Main.ResumeLayout(False)
        Me.TLP_Main.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBrowseFile As System.Windows.Forms.TextBox
    Friend WithEvents TextReplace As System.Windows.Forms.TextBox
    Friend WithEvents TextFind As System.Windows.Forms.TextBox
    Friend WithEvents Btn_ReplaceAll As System.Windows.Forms.Button
    Friend WithEvents Btn_FindAll As System.Windows.Forms.Button
    Friend WithEvents Btn_Browse As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents SlNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WorkBookName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WorkSheetName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RangeCell As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FoundValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ReplaceValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FilePath As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Label_Status As System.Windows.Forms.Label
    Friend WithEvents TLP_Main As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Lbl_FoundResult As System.Windows.Forms.Label
    Friend WithEvents Lbl_FindReplace As System.Windows.Forms.Label
End Class
