<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_RenameColumns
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_RenameColumns))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.dgv_ChangedFields = New System.Windows.Forms.DataGridView()
        Me.DisplayedFields = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RenamedFields = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btn_RenameFields = New System.Windows.Forms.Button()
        Me.lb_SelectedWBFields = New System.Windows.Forms.ListBox()
        Me.lb_CBFields = New System.Windows.Forms.ListBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cb_WorksheetsCB = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btn_BrowseBasedOnWorkbook = New System.Windows.Forms.Button()
        Me.cb_SelectWorksheet = New System.Windows.Forms.ComboBox()
        Me.txt_BasedOnWbPAth = New System.Windows.Forms.TextBox()
        Me.rb_SelectWorkbook = New System.Windows.Forms.RadioButton()
        Me.rb_CurrentWorkbook = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rb_SelecteWBtoRename = New System.Windows.Forms.RadioButton()
        Me.rb_CurrentWBToRename = New System.Windows.Forms.RadioButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btn_Browse = New System.Windows.Forms.Button()
        Me.txt_ReplaceFileName = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_Ok = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.rb_RenameInNewWb = New System.Windows.Forms.RadioButton()
        Me.rb_RenameInSelectedWB = New System.Windows.Forms.RadioButton()
        Me.txt_WorkbookName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btn_BrowseFolder = New System.Windows.Forms.Button()
        Me.txt_FolderPath = New System.Windows.Forms.TextBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.Input = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lb_UISelectColumnsToRename = New System.Windows.Forms.CheckedListBox()
        Me.dgv_UIrenamedFields = New System.Windows.Forms.DataGridView()
        Me.DisplayedFieldsUI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RenamedFieldsUI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cb_UIRenameWorksheet = New System.Windows.Forms.ComboBox()
        Me.SelectedWorksheet = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgv_ChangedFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.Input.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.dgv_UIrenamedFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.SelectedWorksheet.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox4, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 113.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 81.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(661, 322)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.dgv_ChangedFields)
        Me.GroupBox3.Controls.Add(Me.btn_RenameFields)
        Me.GroupBox3.Controls.Add(Me.lb_SelectedWBFields)
        Me.GroupBox3.Controls.Add(Me.lb_CBFields)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(3, 172)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(655, 147)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Rename Columns :"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Blue
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(181, 47)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(47, 13)
        Me.Label16.TabIndex = 78
        Me.Label16.Text = "STEP 7:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Blue
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(103, 13)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(47, 13)
        Me.Label15.TabIndex = 77
        Me.Label15.Text = "STEP 5:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(300, 13)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 13)
        Me.Label14.TabIndex = 76
        Me.Label14.Text = "STEP 6:"
        '
        'dgv_ChangedFields
        '
        Me.dgv_ChangedFields.AllowUserToAddRows = False
        Me.dgv_ChangedFields.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.dgv_ChangedFields.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_ChangedFields.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DisplayedFields, Me.RenamedFields})
        Me.dgv_ChangedFields.Location = New System.Drawing.Point(409, 19)
        Me.dgv_ChangedFields.Name = "dgv_ChangedFields"
        Me.dgv_ChangedFields.RowHeadersWidth = 20
        Me.dgv_ChangedFields.Size = New System.Drawing.Size(238, 121)
        Me.dgv_ChangedFields.TabIndex = 4
        '
        'DisplayedFields
        '
        Me.DisplayedFields.HeaderText = "Displayed Fields"
        Me.DisplayedFields.MinimumWidth = 110
        Me.DisplayedFields.Name = "DisplayedFields"
        Me.DisplayedFields.ReadOnly = True
        Me.DisplayedFields.Width = 110
        '
        'RenamedFields
        '
        Me.RenamedFields.HeaderText = "Renamed Fields"
        Me.RenamedFields.MinimumWidth = 110
        Me.RenamedFields.Name = "RenamedFields"
        Me.RenamedFields.Width = 110
        '
        'btn_RenameFields
        '
        Me.btn_RenameFields.Location = New System.Drawing.Point(181, 66)
        Me.btn_RenameFields.Name = "btn_RenameFields"
        Me.btn_RenameFields.Size = New System.Drawing.Size(50, 25)
        Me.btn_RenameFields.TabIndex = 2
        Me.btn_RenameFields.Text = "="
        Me.btn_RenameFields.UseVisualStyleBackColor = True
        '
        'lb_SelectedWBFields
        '
        Me.lb_SelectedWBFields.FormattingEnabled = True
        Me.lb_SelectedWBFields.Location = New System.Drawing.Point(235, 32)
        Me.lb_SelectedWBFields.Name = "lb_SelectedWBFields"
        Me.lb_SelectedWBFields.Size = New System.Drawing.Size(169, 108)
        Me.lb_SelectedWBFields.TabIndex = 1
        '
        'lb_CBFields
        '
        Me.lb_CBFields.FormattingEnabled = True
        Me.lb_CBFields.Location = New System.Drawing.Point(6, 32)
        Me.lb_CBFields.Name = "lb_CBFields"
        Me.lb_CBFields.Size = New System.Drawing.Size(169, 108)
        Me.lb_CBFields.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.cb_WorksheetsCB)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(3, 116)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(655, 50)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Worksheet to Rename :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(145, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Select Worksheet :"
        '
        'cb_WorksheetsCB
        '
        Me.cb_WorksheetsCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_WorksheetsCB.FormattingEnabled = True
        Me.cb_WorksheetsCB.Location = New System.Drawing.Point(257, 19)
        Me.cb_WorksheetsCB.Name = "cb_WorksheetsCB"
        Me.cb_WorksheetsCB.Size = New System.Drawing.Size(219, 21)
        Me.cb_WorksheetsCB.TabIndex = 2
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(51, 22)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 13)
        Me.Label13.TabIndex = 75
        Me.Label13.Text = "STEP 4:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.btn_BrowseBasedOnWorkbook)
        Me.GroupBox4.Controls.Add(Me.cb_SelectWorksheet)
        Me.GroupBox4.Controls.Add(Me.txt_BasedOnWbPAth)
        Me.GroupBox4.Controls.Add(Me.rb_SelectWorkbook)
        Me.GroupBox4.Controls.Add(Me.rb_CurrentWorkbook)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(655, 107)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Based On :"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(51, 77)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 77
        Me.Label11.Text = "STEP 3:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(51, 22)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 13)
        Me.Label12.TabIndex = 76
        Me.Label12.Text = "STEP 2:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(145, 77)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(98, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Select Worksheet :"
        '
        'btn_BrowseBasedOnWorkbook
        '
        Me.btn_BrowseBasedOnWorkbook.Location = New System.Drawing.Point(528, 41)
        Me.btn_BrowseBasedOnWorkbook.Name = "btn_BrowseBasedOnWorkbook"
        Me.btn_BrowseBasedOnWorkbook.Size = New System.Drawing.Size(75, 23)
        Me.btn_BrowseBasedOnWorkbook.TabIndex = 3
        Me.btn_BrowseBasedOnWorkbook.Text = "Browse"
        Me.btn_BrowseBasedOnWorkbook.UseVisualStyleBackColor = True
        '
        'cb_SelectWorksheet
        '
        Me.cb_SelectWorksheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_SelectWorksheet.FormattingEnabled = True
        Me.cb_SelectWorksheet.Location = New System.Drawing.Point(257, 74)
        Me.cb_SelectWorksheet.Name = "cb_SelectWorksheet"
        Me.cb_SelectWorksheet.Size = New System.Drawing.Size(219, 21)
        Me.cb_SelectWorksheet.TabIndex = 0
        '
        'txt_BasedOnWbPAth
        '
        Me.txt_BasedOnWbPAth.Location = New System.Drawing.Point(257, 43)
        Me.txt_BasedOnWbPAth.Name = "txt_BasedOnWbPAth"
        Me.txt_BasedOnWbPAth.ReadOnly = True
        Me.txt_BasedOnWbPAth.Size = New System.Drawing.Size(265, 20)
        Me.txt_BasedOnWbPAth.TabIndex = 2
        '
        'rb_SelectWorkbook
        '
        Me.rb_SelectWorkbook.AutoSize = True
        Me.rb_SelectWorkbook.Location = New System.Drawing.Point(371, 20)
        Me.rb_SelectWorkbook.Name = "rb_SelectWorkbook"
        Me.rb_SelectWorkbook.Size = New System.Drawing.Size(108, 17)
        Me.rb_SelectWorkbook.TabIndex = 1
        Me.rb_SelectWorkbook.Text = "Select Workbook"
        Me.rb_SelectWorkbook.UseVisualStyleBackColor = True
        '
        'rb_CurrentWorkbook
        '
        Me.rb_CurrentWorkbook.AutoSize = True
        Me.rb_CurrentWorkbook.Checked = True
        Me.rb_CurrentWorkbook.Location = New System.Drawing.Point(166, 20)
        Me.rb_CurrentWorkbook.Name = "rb_CurrentWorkbook"
        Me.rb_CurrentWorkbook.Size = New System.Drawing.Size(112, 17)
        Me.rb_CurrentWorkbook.TabIndex = 0
        Me.rb_CurrentWorkbook.TabStop = True
        Me.rb_CurrentWorkbook.Text = "Current Workbook"
        Me.rb_CurrentWorkbook.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rb_SelecteWBtoRename)
        Me.GroupBox1.Controls.Add(Me.rb_CurrentWBToRename)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.btn_Browse)
        Me.GroupBox1.Controls.Add(Me.txt_ReplaceFileName)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(675, 75)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Workbook to Rename:"
        '
        'rb_SelecteWBtoRename
        '
        Me.rb_SelecteWBtoRename.AutoSize = True
        Me.rb_SelecteWBtoRename.Location = New System.Drawing.Point(403, 19)
        Me.rb_SelecteWBtoRename.Name = "rb_SelecteWBtoRename"
        Me.rb_SelecteWBtoRename.Size = New System.Drawing.Size(100, 17)
        Me.rb_SelecteWBtoRename.TabIndex = 3
        Me.rb_SelecteWBtoRename.Text = "New Workbook"
        Me.rb_SelecteWBtoRename.UseVisualStyleBackColor = True
        '
        'rb_CurrentWBToRename
        '
        Me.rb_CurrentWBToRename.AutoSize = True
        Me.rb_CurrentWBToRename.Checked = True
        Me.rb_CurrentWBToRename.Location = New System.Drawing.Point(138, 19)
        Me.rb_CurrentWBToRename.Name = "rb_CurrentWBToRename"
        Me.rb_CurrentWBToRename.Size = New System.Drawing.Size(108, 17)
        Me.rb_CurrentWBToRename.TabIndex = 2
        Me.rb_CurrentWBToRename.TabStop = True
        Me.rb_CurrentWBToRename.Text = "Active Workbook"
        Me.rb_CurrentWBToRename.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(61, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 13)
        Me.Label9.TabIndex = 75
        Me.Label9.Text = "STEP 1:"
        '
        'btn_Browse
        '
        Me.btn_Browse.Location = New System.Drawing.Point(582, 44)
        Me.btn_Browse.Name = "btn_Browse"
        Me.btn_Browse.Size = New System.Drawing.Size(75, 23)
        Me.btn_Browse.TabIndex = 1
        Me.btn_Browse.Text = "Browse"
        Me.btn_Browse.UseVisualStyleBackColor = True
        '
        'txt_ReplaceFileName
        '
        Me.txt_ReplaceFileName.Location = New System.Drawing.Point(257, 46)
        Me.txt_ReplaceFileName.Name = "txt_ReplaceFileName"
        Me.txt_ReplaceFileName.ReadOnly = True
        Me.txt_ReplaceFileName.Size = New System.Drawing.Size(319, 20)
        Me.txt_ReplaceFileName.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.14563!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 84.85437!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 91.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btn_Ok, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btn_Cancel, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btn_Help, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 562)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(675, 37)
        Me.TableLayoutPanel2.TabIndex = 4
        '
        'btn_Ok
        '
        Me.btn_Ok.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Ok.Location = New System.Drawing.Point(498, 3)
        Me.btn_Ok.Name = "btn_Ok"
        Me.btn_Ok.Size = New System.Drawing.Size(82, 31)
        Me.btn_Ok.TabIndex = 1
        Me.btn_Ok.Text = "Ok"
        Me.btn_Ok.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Cancel.Location = New System.Drawing.Point(586, 3)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(86, 31)
        Me.btn_Cancel.TabIndex = 0
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'btn_Help
        '
        Me.btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(69, 31)
        Me.btn_Help.TabIndex = 2
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.rb_RenameInNewWb)
        Me.GroupBox5.Controls.Add(Me.rb_RenameInSelectedWB)
        Me.GroupBox5.Controls.Add(Me.txt_WorkbookName)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.btn_BrowseFolder)
        Me.GroupBox5.Controls.Add(Me.txt_FolderPath)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox5.Location = New System.Drawing.Point(3, 449)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(675, 107)
        Me.GroupBox5.TabIndex = 6
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Save As :"
        '
        'rb_RenameInNewWb
        '
        Me.rb_RenameInNewWb.AutoSize = True
        Me.rb_RenameInNewWb.Location = New System.Drawing.Point(403, 17)
        Me.rb_RenameInNewWb.Name = "rb_RenameInNewWb"
        Me.rb_RenameInNewWb.Size = New System.Drawing.Size(100, 17)
        Me.rb_RenameInNewWb.TabIndex = 12
        Me.rb_RenameInNewWb.Text = "New Workbook"
        Me.rb_RenameInNewWb.UseVisualStyleBackColor = True
        '
        'rb_RenameInSelectedWB
        '
        Me.rb_RenameInSelectedWB.AutoSize = True
        Me.rb_RenameInSelectedWB.Checked = True
        Me.rb_RenameInSelectedWB.Location = New System.Drawing.Point(138, 17)
        Me.rb_RenameInSelectedWB.Name = "rb_RenameInSelectedWB"
        Me.rb_RenameInSelectedWB.Size = New System.Drawing.Size(108, 17)
        Me.rb_RenameInSelectedWB.TabIndex = 11
        Me.rb_RenameInSelectedWB.TabStop = True
        Me.rb_RenameInSelectedWB.Text = "Active Workbook"
        Me.rb_RenameInSelectedWB.UseVisualStyleBackColor = True
        '
        'txt_WorkbookName
        '
        Me.txt_WorkbookName.Location = New System.Drawing.Point(313, 73)
        Me.txt_WorkbookName.Name = "txt_WorkbookName"
        Me.txt_WorkbookName.Size = New System.Drawing.Size(265, 20)
        Me.txt_WorkbookName.TabIndex = 10
        Me.txt_WorkbookName.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(215, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Workbook Name :"
        Me.Label1.Visible = False
        '
        'btn_BrowseFolder
        '
        Me.btn_BrowseFolder.Location = New System.Drawing.Point(584, 38)
        Me.btn_BrowseFolder.Name = "btn_BrowseFolder"
        Me.btn_BrowseFolder.Size = New System.Drawing.Size(73, 23)
        Me.btn_BrowseFolder.TabIndex = 8
        Me.btn_BrowseFolder.Text = "Browse"
        Me.btn_BrowseFolder.UseVisualStyleBackColor = True
        Me.btn_BrowseFolder.Visible = False
        '
        'txt_FolderPath
        '
        Me.txt_FolderPath.Location = New System.Drawing.Point(217, 40)
        Me.txt_FolderPath.Name = "txt_FolderPath"
        Me.txt_FolderPath.ReadOnly = True
        Me.txt_FolderPath.Size = New System.Drawing.Size(361, 20)
        Me.txt_FolderPath.TabIndex = 7
        Me.txt_FolderPath.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'OpenFileDialog2
        '
        Me.OpenFileDialog2.FileName = "OpenFileDialog2"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Input)
        Me.TabControl1.Controls.Add(Me.SelectedWorksheet)
        Me.TabControl1.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.TabControl1.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabControl1.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.TabControl1.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.TabControl1.DisplayStyleProvider.FocusTrack = False
        Me.TabControl1.DisplayStyleProvider.HotTrack = True
        Me.TabControl1.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TabControl1.DisplayStyleProvider.Opacity = 1.0!
        Me.TabControl1.DisplayStyleProvider.Overlap = 16
        Me.TabControl1.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.TabControl1.DisplayStyleProvider.Radius = 16
        Me.TabControl1.DisplayStyleProvider.ShowTabCloser = False
        Me.TabControl1.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.TabControl1.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(3, 84)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(675, 359)
        Me.TabControl1.TabIndex = 1
        '
        'Input
        '
        Me.Input.BackColor = System.Drawing.SystemColors.Control
        Me.Input.Controls.Add(Me.TableLayoutPanel4)
        Me.Input.Location = New System.Drawing.Point(4, 27)
        Me.Input.Name = "Input"
        Me.Input.Size = New System.Drawing.Size(667, 328)
        Me.Input.TabIndex = 3
        Me.Input.Text = "Input"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.GroupBox7, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.GroupBox6, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.8567!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 74.1433!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(667, 328)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label10)
        Me.GroupBox7.Controls.Add(Me.Label7)
        Me.GroupBox7.Controls.Add(Me.Label5)
        Me.GroupBox7.Controls.Add(Me.Label4)
        Me.GroupBox7.Controls.Add(Me.lb_UISelectColumnsToRename)
        Me.GroupBox7.Controls.Add(Me.dgv_UIrenamedFields)
        Me.GroupBox7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox7.Location = New System.Drawing.Point(3, 87)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(661, 238)
        Me.GroupBox7.TabIndex = 3
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Rename Columns :"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(350, 30)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 13)
        Me.Label10.TabIndex = 78
        Me.Label10.Text = "STEP 4:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(54, 30)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 77
        Me.Label7.Text = "STEP 3:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(410, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Rename As :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(112, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Select Columns :"
        '
        'lb_UISelectColumnsToRename
        '
        Me.lb_UISelectColumnsToRename.CheckOnClick = True
        Me.lb_UISelectColumnsToRename.FormattingEnabled = True
        Me.lb_UISelectColumnsToRename.Location = New System.Drawing.Point(57, 57)
        Me.lb_UISelectColumnsToRename.Name = "lb_UISelectColumnsToRename"
        Me.lb_UISelectColumnsToRename.Size = New System.Drawing.Size(221, 139)
        Me.lb_UISelectColumnsToRename.TabIndex = 6
        '
        'dgv_UIrenamedFields
        '
        Me.dgv_UIrenamedFields.AllowUserToAddRows = False
        Me.dgv_UIrenamedFields.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.dgv_UIrenamedFields.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_UIrenamedFields.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DisplayedFieldsUI, Me.RenamedFieldsUI})
        Me.dgv_UIrenamedFields.Location = New System.Drawing.Point(353, 57)
        Me.dgv_UIrenamedFields.Name = "dgv_UIrenamedFields"
        Me.dgv_UIrenamedFields.RowHeadersWidth = 25
        Me.dgv_UIrenamedFields.Size = New System.Drawing.Size(250, 139)
        Me.dgv_UIrenamedFields.TabIndex = 5
        '
        'DisplayedFieldsUI
        '
        Me.DisplayedFieldsUI.HeaderText = "DisplayedFields"
        Me.DisplayedFieldsUI.MinimumWidth = 110
        Me.DisplayedFieldsUI.Name = "DisplayedFieldsUI"
        Me.DisplayedFieldsUI.ReadOnly = True
        Me.DisplayedFieldsUI.Visible = False
        Me.DisplayedFieldsUI.Width = 110
        '
        'RenamedFieldsUI
        '
        Me.RenamedFieldsUI.HeaderText = "Rename Columns"
        Me.RenamedFieldsUI.MinimumWidth = 215
        Me.RenamedFieldsUI.Name = "RenamedFieldsUI"
        Me.RenamedFieldsUI.Width = 215
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Controls.Add(Me.cb_UIRenameWorksheet)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox6.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(661, 78)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Select Worksheet to Rename :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(168, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Select Worksheet :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(54, 35)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 76
        Me.Label8.Text = "STEP 2:"
        '
        'cb_UIRenameWorksheet
        '
        Me.cb_UIRenameWorksheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_UIRenameWorksheet.FormattingEnabled = True
        Me.cb_UIRenameWorksheet.Location = New System.Drawing.Point(275, 32)
        Me.cb_UIRenameWorksheet.Name = "cb_UIRenameWorksheet"
        Me.cb_UIRenameWorksheet.Size = New System.Drawing.Size(221, 21)
        Me.cb_UIRenameWorksheet.TabIndex = 0
        '
        'SelectedWorksheet
        '
        Me.SelectedWorksheet.AccessibleName = "tabCtrlClassifyInput"
        Me.SelectedWorksheet.BackColor = System.Drawing.SystemColors.Control
        Me.SelectedWorksheet.Controls.Add(Me.TableLayoutPanel1)
        Me.SelectedWorksheet.Location = New System.Drawing.Point(4, 27)
        Me.SelectedWorksheet.Name = "SelectedWorksheet"
        Me.SelectedWorksheet.Padding = New System.Windows.Forms.Padding(3)
        Me.SelectedWorksheet.Size = New System.Drawing.Size(667, 328)
        Me.SelectedWorksheet.TabIndex = 0
        Me.SelectedWorksheet.Text = "Selected Worksheet"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel2, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.TabControl1, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.GroupBox5, 0, 2)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 4
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 18.13953!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 81.86047!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 113.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(681, 602)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "DisplayedFields"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 110
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Visible = False
        Me.DataGridViewTextBoxColumn1.Width = 110
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Renamed Fields"
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 110
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 110
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Displayed Fields"
        Me.DataGridViewTextBoxColumn3.MinimumWidth = 110
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 110
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Renamed Fields"
        Me.DataGridViewTextBoxColumn4.MinimumWidth = 110
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 110
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(78, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 31)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_RenameColumns
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(681, 602)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_RenameColumns"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Rename Column(s)"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.dgv_ChangedFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.Input.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.dgv_UIrenamedFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.SelectedWorksheet.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents btn_Browse As Button
    Friend WithEvents txt_ReplaceFileName As TextBox
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents cb_SelectWorksheet As ComboBox
    Friend WithEvents cb_WorksheetsCB As ComboBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents btn_RenameFields As Button
    Friend WithEvents lb_SelectedWBFields As ListBox
    Friend WithEvents lb_CBFields As ListBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents btn_Ok As Button
    Friend WithEvents btn_Cancel As Button
    Friend WithEvents btn_Help As Button
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents btn_BrowseBasedOnWorkbook As Button
    Friend WithEvents txt_BasedOnWbPAth As TextBox
    Friend WithEvents rb_SelectWorkbook As RadioButton
    Friend WithEvents rb_CurrentWorkbook As RadioButton
    Friend WithEvents dgv_ChangedFields As DataGridView
    Friend WithEvents OpenFileDialog2 As OpenFileDialog
    Friend WithEvents ErrorProvider1 As ErrorProvider
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents rb_RenameInNewWb As RadioButton
    Friend WithEvents rb_RenameInSelectedWB As RadioButton
    Friend WithEvents txt_WorkbookName As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents btn_BrowseFolder As Button
    Friend WithEvents txt_FolderPath As TextBox
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents TabControl1 As System.Windows.Forms.CustomTabControl
    Friend WithEvents SelectedWorksheet As TabPage
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Input As TabPage
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents cb_UIRenameWorksheet As ComboBox
    Friend WithEvents dgv_UIrenamedFields As DataGridView
    Friend WithEvents lb_UISelectColumnsToRename As CheckedListBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents rb_SelecteWBtoRename As RadioButton
    Friend WithEvents rb_CurrentWBToRename As RadioButton
    Friend WithEvents DisplayedFields As DataGridViewTextBoxColumn
    Friend WithEvents RenamedFields As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DisplayedFieldsUI As DataGridViewTextBoxColumn
    Friend WithEvents RenamedFieldsUI As DataGridViewTextBoxColumn
    Friend WithEvents Label3 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Btn_QuickTip As Button
End Class
