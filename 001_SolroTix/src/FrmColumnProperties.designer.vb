<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmColumnProperties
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmColumnProperties))
        Me.Button_Cancel = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.Dgv_ColProperties = New System.Windows.Forms.DataGridView()
        Me.Sc_NO = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NameFiels = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TypeField = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalCell = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ValidCell = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BlankCell = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UniqueCell = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Btn_Excelview = New System.Windows.Forms.Button()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Clb_Fields = New System.Windows.Forms.CheckedListBox()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Btn_LoadDetails = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dgv_ColProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button_Cancel
        '
        Me.Button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Cancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button_Cancel.Location = New System.Drawing.Point(1335, 5)
        Me.Button_Cancel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(108, 45)
        Me.Button_Cancel.TabIndex = 14
        Me.Button_Cancel.Text = "Cancel"
        Me.Button_Cancel.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'btn_Help
        '
        Me.btn_Help.Location = New System.Drawing.Point(4, 5)
        Me.btn_Help.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(108, 45)
        Me.btn_Help.TabIndex = 15
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'Dgv_ColProperties
        '
        Me.Dgv_ColProperties.AllowUserToAddRows = False
        Me.Dgv_ColProperties.AllowUserToDeleteRows = False
        Me.Dgv_ColProperties.AllowUserToResizeColumns = False
        Me.Dgv_ColProperties.AllowUserToResizeRows = False
        Me.Dgv_ColProperties.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.Dgv_ColProperties.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.Dgv_ColProperties.BackgroundColor = System.Drawing.Color.White
        Me.Dgv_ColProperties.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv_ColProperties.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Sc_NO, Me.NameFiels, Me.TypeField, Me.TotalCell, Me.ValidCell, Me.BlankCell, Me.UniqueCell})
        Me.Dgv_ColProperties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Dgv_ColProperties.Location = New System.Drawing.Point(306, 5)
        Me.Dgv_ColProperties.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Dgv_ColProperties.Name = "Dgv_ColProperties"
        Me.Dgv_ColProperties.ReadOnly = True
        Me.Dgv_ColProperties.RowHeadersVisible = False
        Me.Dgv_ColProperties.Size = New System.Drawing.Size(1138, 526)
        Me.Dgv_ColProperties.TabIndex = 9
        '
        'Sc_NO
        '
        Me.Sc_NO.HeaderText = " "
        Me.Sc_NO.Name = "Sc_NO"
        Me.Sc_NO.ReadOnly = True
        Me.Sc_NO.Width = 38
        '
        'NameFiels
        '
        Me.NameFiels.HeaderText = "Field Names"
        Me.NameFiels.Name = "NameFiels"
        Me.NameFiels.ReadOnly = True
        Me.NameFiels.Width = 122
        '
        'TypeField
        '
        Me.TypeField.HeaderText = "Data Types"
        Me.TypeField.Name = "TypeField"
        Me.TypeField.ReadOnly = True
        Me.TypeField.Width = 115
        '
        'TotalCell
        '
        Me.TotalCell.HeaderText = "Total Cells"
        Me.TotalCell.Name = "TotalCell"
        Me.TotalCell.ReadOnly = True
        Me.TotalCell.Width = 107
        '
        'ValidCell
        '
        Me.ValidCell.HeaderText = "Valid Cells"
        Me.ValidCell.Name = "ValidCell"
        Me.ValidCell.ReadOnly = True
        Me.ValidCell.Width = 107
        '
        'BlankCell
        '
        Me.BlankCell.HeaderText = "Blank Cells"
        Me.BlankCell.Name = "BlankCell"
        Me.BlankCell.ReadOnly = True
        Me.BlankCell.Width = 112
        '
        'UniqueCell
        '
        Me.UniqueCell.HeaderText = "Distinct Cells"
        Me.UniqueCell.Name = "UniqueCell"
        Me.UniqueCell.ReadOnly = True
        Me.UniqueCell.ToolTipText = "Shows the number of distinct values available in the field."
        Me.UniqueCell.Width = 125
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1456, 611)
        Me.TableLayoutPanel1.TabIndex = 16
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 117.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 117.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 117.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btn_Help, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Button_Cancel, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Btn_Excelview, 3, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(4, 551)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1448, 55)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_QuickTip.Location = New System.Drawing.Point(121, 5)
        Me.Btn_QuickTip.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(122, 45)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Btn_Excelview
        '
        Me.Btn_Excelview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Excelview.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Excelview.Location = New System.Drawing.Point(1218, 5)
        Me.Btn_Excelview.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Btn_Excelview.Name = "Btn_Excelview"
        Me.Btn_Excelview.Size = New System.Drawing.Size(109, 45)
        Me.Btn_Excelview.TabIndex = 16
        Me.Btn_Excelview.Text = "&Excel View"
        Me.Btn_Excelview.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 302.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Dgv_ColProperties, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(4, 5)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(1448, 536)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Clb_Fields, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Chk_SelectAll, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Btn_LoadDetails, 0, 2)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(4, 5)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 54.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(294, 526)
        Me.TableLayoutPanel4.TabIndex = 10
        '
        'Clb_Fields
        '
        Me.Clb_Fields.CheckOnClick = True
        Me.Clb_Fields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Clb_Fields.FormattingEnabled = True
        Me.Clb_Fields.Location = New System.Drawing.Point(4, 5)
        Me.Clb_Fields.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Clb_Fields.Name = "Clb_Fields"
        Me.Clb_Fields.Size = New System.Drawing.Size(286, 414)
        Me.Clb_Fields.TabIndex = 0
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(4, 429)
        Me.Chk_SelectAll.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(101, 38)
        Me.Chk_SelectAll.TabIndex = 1
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Btn_LoadDetails
        '
        Me.Btn_LoadDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_LoadDetails.Location = New System.Drawing.Point(4, 477)
        Me.Btn_LoadDetails.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Btn_LoadDetails.Name = "Btn_LoadDetails"
        Me.Btn_LoadDetails.Size = New System.Drawing.Size(286, 44)
        Me.Btn_LoadDetails.TabIndex = 2
        Me.Btn_LoadDetails.Text = "Load Properties"
        Me.Btn_LoadDetails.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Sl No"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 150
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Field Name"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 150
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Data Type"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 150
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Total Cell"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Valid Cell"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Blank Cell"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Unique Cell"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.ToolTipText = "Shows the number of distinct values available in the field."
        '
        'FrmColumnProperties
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button_Cancel
        Me.ClientSize = New System.Drawing.Size(1456, 611)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MinimizeBox = False
        Me.Name = "FrmColumnProperties"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Column Properties"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dgv_ColProperties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn1 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Dgv_ColProperties As Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel1 As Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As Windows.Forms.TableLayoutPanel
    Friend WithEvents Clb_Fields As Windows.Forms.CheckedListBox
    Friend WithEvents Chk_SelectAll As Windows.Forms.CheckBox
    Friend WithEvents Btn_LoadDetails As Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn7 As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Btn_Excelview As Windows.Forms.Button
    Friend WithEvents Sc_NO As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NameFiels As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TypeField As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalCell As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ValidCell As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BlankCell As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UniqueCell As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Btn_QuickTip As Windows.Forms.Button
End Class
