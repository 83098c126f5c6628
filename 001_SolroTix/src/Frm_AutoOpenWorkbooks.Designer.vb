<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_AutoOpenWorkbooks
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_AutoOpenWorkbooks))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl1 = New System.Windows.Forms.CustomTabControl()
        Me.TabControl_SetAutoOpenWorkbooks = New System.Windows.Forms.TabPage()
        Me.TLP_Center = New System.Windows.Forms.TableLayoutPanel()
        Me.DGV1 = New SolroTix.MyDataGridViewResults.MyDataGridViewResults()
        Me.Col_Workbook = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Location = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_AutoOpenStatus = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Btn_Add = New System.Windows.Forms.Button()
        Me.TP_NewAutoOpen = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.DGV_AutoOpen = New SolroTix.MyDataGridViewResults.MyDataGridViewResults()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Txt_AutoOpenLocation = New System.Windows.Forms.TextBox()
        Me.Lbl_AutoOpenSelectedLocation = New System.Windows.Forms.Label()
        Me.Btn_BrowseAutoOpenLocation = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_ClearAutoOpenFiles = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Chk_SpecificTab = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabControl_SetAutoOpenWorkbooks.SuspendLayout()
        Me.TLP_Center.SuspendLayout()
        CType(Me.DGV1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TP_NewAutoOpen.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.DGV_AutoOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 47.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(705, 470)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabControl_SetAutoOpenWorkbooks)
        Me.TabControl1.Controls.Add(Me.TP_NewAutoOpen)
        Me.TabControl1.DisplayStyle = System.Windows.Forms.TabStyle.Visio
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
        Me.TabControl1.DisplayStyleProvider.Radius = 30
        Me.TabControl1.DisplayStyleProvider.ShowTabCloser = False
        Me.TabControl1.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.TabControl1.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.TabControl1.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(699, 417)
        Me.TabControl1.TabIndex = 6
        '
        'TabControl_SetAutoOpenWorkbooks
        '
        Me.TabControl_SetAutoOpenWorkbooks.AccessibleName = "tabCtrlClassifyInput"
        Me.TabControl_SetAutoOpenWorkbooks.BackColor = System.Drawing.SystemColors.Control
        Me.TabControl_SetAutoOpenWorkbooks.Controls.Add(Me.TLP_Center)
        Me.TabControl_SetAutoOpenWorkbooks.Location = New System.Drawing.Point(4, 27)
        Me.TabControl_SetAutoOpenWorkbooks.Name = "TabControl_SetAutoOpenWorkbooks"
        Me.TabControl_SetAutoOpenWorkbooks.Padding = New System.Windows.Forms.Padding(3)
        Me.TabControl_SetAutoOpenWorkbooks.Size = New System.Drawing.Size(691, 386)
        Me.TabControl_SetAutoOpenWorkbooks.TabIndex = 0
        Me.TabControl_SetAutoOpenWorkbooks.Text = "Set Auto Open Sheet"
        '
        'TLP_Center
        '
        Me.TLP_Center.ColumnCount = 1
        Me.TLP_Center.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP_Center.Controls.Add(Me.DGV1, 0, 1)
        Me.TLP_Center.Controls.Add(Me.Btn_Add, 0, 0)
        Me.TLP_Center.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TLP_Center.Location = New System.Drawing.Point(3, 3)
        Me.TLP_Center.Name = "TLP_Center"
        Me.TLP_Center.RowCount = 2
        Me.TLP_Center.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TLP_Center.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TLP_Center.Size = New System.Drawing.Size(685, 380)
        Me.TLP_Center.TabIndex = 0
        '
        'DGV1
        '
        Me.DGV1.AllowUserToAddRows = False
        Me.DGV1.AllowUserToDeleteRows = False
        Me.DGV1.AllowUserToResizeRows = False
        Me.DGV1.AutoFilter = True
        Me.DGV1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.DGV1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.DGV1.BackgroundColor = System.Drawing.Color.White
        Me.DGV1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGV1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGV1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col_Workbook, Me.Col_Location, Me.Col_AutoOpenStatus})
        Me.DGV1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV1.GridColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.DGV1.Location = New System.Drawing.Point(3, 44)
        Me.DGV1.Name = "DGV1"
        Me.DGV1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGV1.Size = New System.Drawing.Size(679, 333)
        Me.DGV1.TabIndex = 14
        '
        'Col_Workbook
        '
        Me.Col_Workbook.HeaderText = "Workbooks"
        Me.Col_Workbook.Name = "Col_Workbook"
        Me.Col_Workbook.Width = 87
        '
        'Col_Location
        '
        Me.Col_Location.HeaderText = "Location"
        Me.Col_Location.Name = "Col_Location"
        Me.Col_Location.Width = 73
        '
        'Col_AutoOpenStatus
        '
        Me.Col_AutoOpenStatus.HeaderText = "Auto Open Status"
        Me.Col_AutoOpenStatus.Name = "Col_AutoOpenStatus"
        Me.Col_AutoOpenStatus.Width = 97
        '
        'Btn_Add
        '
        Me.Btn_Add.Dock = System.Windows.Forms.DockStyle.Left
        Me.Btn_Add.Location = New System.Drawing.Point(3, 3)
        Me.Btn_Add.Name = "Btn_Add"
        Me.Btn_Add.Size = New System.Drawing.Size(218, 35)
        Me.Btn_Add.TabIndex = 15
        Me.Btn_Add.Text = "Add Workbooks From Drive Location"
        Me.Btn_Add.UseVisualStyleBackColor = True
        '
        'TP_NewAutoOpen
        '
        Me.TP_NewAutoOpen.Controls.Add(Me.TableLayoutPanel3)
        Me.TP_NewAutoOpen.Location = New System.Drawing.Point(4, 27)
        Me.TP_NewAutoOpen.Name = "TP_NewAutoOpen"
        Me.TP_NewAutoOpen.Size = New System.Drawing.Size(691, 386)
        Me.TP_NewAutoOpen.TabIndex = 1
        Me.TP_NewAutoOpen.Text = "Auto Open Workbook"
        Me.TP_NewAutoOpen.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.DGV_AutoOpen, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(691, 386)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'DGV_AutoOpen
        '
        Me.DGV_AutoOpen.AllowUserToAddRows = False
        Me.DGV_AutoOpen.AllowUserToDeleteRows = False
        Me.DGV_AutoOpen.AllowUserToResizeColumns = False
        Me.DGV_AutoOpen.AllowUserToResizeRows = False
        Me.DGV_AutoOpen.AutoFilter = True
        Me.DGV_AutoOpen.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.DGV_AutoOpen.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.DGV_AutoOpen.BackgroundColor = System.Drawing.Color.White
        Me.DGV_AutoOpen.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_AutoOpen.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGV_AutoOpen.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGV_AutoOpen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGV_AutoOpen.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewCheckBoxColumn1})
        Me.DGV_AutoOpen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGV_AutoOpen.GridColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.DGV_AutoOpen.Location = New System.Drawing.Point(3, 49)
        Me.DGV_AutoOpen.Name = "DGV_AutoOpen"
        Me.DGV_AutoOpen.ReadOnly = True
        Me.DGV_AutoOpen.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGV_AutoOpen.Size = New System.Drawing.Size(685, 304)
        Me.DGV_AutoOpen.TabIndex = 15
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Workbooks"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 87
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Location"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 73
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.HeaderText = "Auto Open Status"
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.ReadOnly = True
        Me.DataGridViewCheckBoxColumn1.Width = 97
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Chk_SpecificTab)
        Me.Panel1.Controls.Add(Me.Txt_AutoOpenLocation)
        Me.Panel1.Controls.Add(Me.Lbl_AutoOpenSelectedLocation)
        Me.Panel1.Controls.Add(Me.Btn_BrowseAutoOpenLocation)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(685, 40)
        Me.Panel1.TabIndex = 16
        '
        'Txt_AutoOpenLocation
        '
        Me.Txt_AutoOpenLocation.Location = New System.Drawing.Point(247, 11)
        Me.Txt_AutoOpenLocation.Name = "Txt_AutoOpenLocation"
        Me.Txt_AutoOpenLocation.Size = New System.Drawing.Size(329, 20)
        Me.Txt_AutoOpenLocation.TabIndex = 18
        '
        'Lbl_AutoOpenSelectedLocation
        '
        Me.Lbl_AutoOpenSelectedLocation.AutoSize = True
        Me.Lbl_AutoOpenSelectedLocation.Location = New System.Drawing.Point(138, 14)
        Me.Lbl_AutoOpenSelectedLocation.Name = "Lbl_AutoOpenSelectedLocation"
        Me.Lbl_AutoOpenSelectedLocation.Size = New System.Drawing.Size(102, 13)
        Me.Lbl_AutoOpenSelectedLocation.TabIndex = 17
        Me.Lbl_AutoOpenSelectedLocation.Text = "Selected Location : "
        '
        'Btn_BrowseAutoOpenLocation
        '
        Me.Btn_BrowseAutoOpenLocation.Dock = System.Windows.Forms.DockStyle.Left
        Me.Btn_BrowseAutoOpenLocation.Location = New System.Drawing.Point(0, 0)
        Me.Btn_BrowseAutoOpenLocation.Name = "Btn_BrowseAutoOpenLocation"
        Me.Btn_BrowseAutoOpenLocation.Size = New System.Drawing.Size(123, 40)
        Me.Btn_BrowseAutoOpenLocation.TabIndex = 16
        Me.Btn_BrowseAutoOpenLocation.Text = "Browse File Location"
        Me.Btn_BrowseAutoOpenLocation.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_OK, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Cancel, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Help, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_ClearAutoOpenFiles, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 426)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(699, 41)
        Me.TableLayoutPanel2.TabIndex = 7
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(83, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(70, 35)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_OK.Location = New System.Drawing.Point(542, 3)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(74, 35)
        Me.Btn_OK.TabIndex = 0
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Cancel.Location = New System.Drawing.Point(622, 3)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(74, 35)
        Me.Btn_Cancel.TabIndex = 1
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(74, 35)
        Me.Btn_Help.TabIndex = 2
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_ClearAutoOpenFiles
        '
        Me.Btn_ClearAutoOpenFiles.Dock = System.Windows.Forms.DockStyle.Left
        Me.Btn_ClearAutoOpenFiles.Location = New System.Drawing.Point(159, 3)
        Me.Btn_ClearAutoOpenFiles.Name = "Btn_ClearAutoOpenFiles"
        Me.Btn_ClearAutoOpenFiles.Size = New System.Drawing.Size(130, 35)
        Me.Btn_ClearAutoOpenFiles.TabIndex = 3
        Me.Btn_ClearAutoOpenFiles.Text = "Clear Auto Open Files"
        Me.Btn_ClearAutoOpenFiles.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Workbooks"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 200
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Places"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 330
        '
        'Chk_SpecificTab
        '
        Me.Chk_SpecificTab.AutoSize = True
        Me.Chk_SpecificTab.Location = New System.Drawing.Point(584, 13)
        Me.Chk_SpecificTab.Name = "Chk_SpecificTab"
        Me.Chk_SpecificTab.Size = New System.Drawing.Size(95, 17)
        Me.Chk_SpecificTab.TabIndex = 19
        Me.Chk_SpecificTab.Text = "Specific Sheet"
        Me.Chk_SpecificTab.UseVisualStyleBackColor = True
        '
        'Frm_AutoOpenWorkbooks
        '
        Me.AcceptButton = Me.Btn_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Btn_Cancel
        Me.ClientSize = New System.Drawing.Size(705, 470)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "Frm_AutoOpenWorkbooks"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Auto Open Workbooks"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabControl_SetAutoOpenWorkbooks.ResumeLayout(False)
        Me.TLP_Center.ResumeLayout(False)
        CType(Me.DGV1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TP_NewAutoOpen.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        CType(Me.DGV_AutoOpen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabControl1 As System.Windows.Forms.CustomTabControl
    Friend WithEvents TabControl_SetAutoOpenWorkbooks As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents TLP_Center As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Btn_Add As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGV1 As SolroTix.MyDataGridViewResults.MyDataGridViewResults
    Friend WithEvents Col_Workbook As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_Location As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_AutoOpenStatus As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents TP_NewAutoOpen As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DGV_AutoOpen As SolroTix.MyDataGridViewResults.MyDataGridViewResults
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Btn_BrowseAutoOpenLocation As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Lbl_AutoOpenSelectedLocation As System.Windows.Forms.Label
    Friend WithEvents Txt_AutoOpenLocation As System.Windows.Forms.TextBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Btn_ClearAutoOpenFiles As System.Windows.Forms.Button
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Chk_SpecificTab As System.Windows.Forms.CheckBox

End Class
