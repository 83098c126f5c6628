<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_FindAllFromFields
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_FindAllFromFields))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Rb_Contains = New System.Windows.Forms.RadioButton()
        Me.Rb_EntireContents = New System.Windows.Forms.RadioButton()
        Me.grp_FindValues = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Btn_Find = New System.Windows.Forms.Button()
        Me.tb_FindValue = New System.Windows.Forms.TextBox()
        Me.lb_Find = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.clb_Column = New System.Windows.Forms.CheckedListBox()
        Me.lb_Column = New System.Windows.Forms.Label()
        Me.dgv_Find = New SolroTix.MyDataGridViewResults.MyDataGridViewResults()
        Me.Tab_BottomRow = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.btn_Export = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grp_FindValues.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgv_Find, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_BottomRow.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox2, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.grp_FindValues, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.dgv_Find, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Tab_BottomRow, 0, 5)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(459, 479)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Rb_Contains)
        Me.GroupBox2.Controls.Add(Me.Rb_EntireContents)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 404)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(453, 34)
        Me.GroupBox2.TabIndex = 17
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Find Options"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(9, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "STEP 3:"
        '
        'Rb_Contains
        '
        Me.Rb_Contains.AutoSize = True
        Me.Rb_Contains.Checked = True
        Me.Rb_Contains.Location = New System.Drawing.Point(97, 11)
        Me.Rb_Contains.Name = "Rb_Contains"
        Me.Rb_Contains.Size = New System.Drawing.Size(119, 17)
        Me.Rb_Contains.TabIndex = 1
        Me.Rb_Contains.TabStop = True
        Me.Rb_Contains.Text = "Match Cell Contains"
        Me.Rb_Contains.UseVisualStyleBackColor = True
        '
        'Rb_EntireContents
        '
        Me.Rb_EntireContents.AutoSize = True
        Me.Rb_EntireContents.Location = New System.Drawing.Point(254, 11)
        Me.Rb_EntireContents.Name = "Rb_EntireContents"
        Me.Rb_EntireContents.Size = New System.Drawing.Size(150, 17)
        Me.Rb_EntireContents.TabIndex = 0
        Me.Rb_EntireContents.Text = "Match Entire Cell Contents"
        Me.Rb_EntireContents.UseVisualStyleBackColor = True
        '
        'grp_FindValues
        '
        Me.grp_FindValues.Controls.Add(Me.Label2)
        Me.grp_FindValues.Controls.Add(Me.Btn_Find)
        Me.grp_FindValues.Controls.Add(Me.tb_FindValue)
        Me.grp_FindValues.Controls.Add(Me.lb_Find)
        Me.grp_FindValues.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grp_FindValues.Location = New System.Drawing.Point(3, 18)
        Me.grp_FindValues.Name = "grp_FindValues"
        Me.grp_FindValues.Size = New System.Drawing.Size(453, 39)
        Me.grp_FindValues.TabIndex = 12
        Me.grp_FindValues.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(9, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "STEP 1:"
        '
        'Btn_Find
        '
        Me.Btn_Find.Location = New System.Drawing.Point(369, 10)
        Me.Btn_Find.Name = "Btn_Find"
        Me.Btn_Find.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Find.TabIndex = 12
        Me.Btn_Find.Text = "Find"
        Me.Btn_Find.UseVisualStyleBackColor = True
        '
        'tb_FindValue
        '
        Me.tb_FindValue.Location = New System.Drawing.Point(157, 12)
        Me.tb_FindValue.Name = "tb_FindValue"
        Me.tb_FindValue.Size = New System.Drawing.Size(200, 20)
        Me.tb_FindValue.TabIndex = 11
        '
        'lb_Find
        '
        Me.lb_Find.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_Find.AutoSize = True
        Me.lb_Find.Location = New System.Drawing.Point(73, 15)
        Me.lb_Find.Name = "lb_Find"
        Me.lb_Find.Size = New System.Drawing.Size(62, 13)
        Me.lb_Find.TabIndex = 10
        Me.lb_Find.Text = "Find Values"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Chk_SelectAll)
        Me.GroupBox1.Controls.Add(Me.clb_Column)
        Me.GroupBox1.Controls.Add(Me.lb_Column)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 63)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(453, 114)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(9, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "STEP 2:"
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Checked = True
        Me.Chk_SelectAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_SelectAll.Location = New System.Drawing.Point(369, 47)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 28
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'clb_Column
        '
        Me.clb_Column.CheckOnClick = True
        Me.clb_Column.FormattingEnabled = True
        Me.clb_Column.Location = New System.Drawing.Point(157, 14)
        Me.clb_Column.Name = "clb_Column"
        Me.clb_Column.Size = New System.Drawing.Size(200, 94)
        Me.clb_Column.TabIndex = 27
        '
        'lb_Column
        '
        Me.lb_Column.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_Column.AutoSize = True
        Me.lb_Column.Location = New System.Drawing.Point(60, 47)
        Me.lb_Column.Name = "lb_Column"
        Me.lb_Column.Size = New System.Drawing.Size(75, 13)
        Me.lb_Column.TabIndex = 10
        Me.lb_Column.Text = "Select Column"
        '
        'dgv_Find
        '
        Me.dgv_Find.AllowUserToAddRows = False
        Me.dgv_Find.AllowUserToDeleteRows = False
        Me.dgv_Find.AutoFilter = True
        Me.dgv_Find.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.dgv_Find.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_Find.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgv_Find.Location = New System.Drawing.Point(3, 183)
        Me.dgv_Find.Name = "dgv_Find"
        Me.dgv_Find.ReadOnly = True
        Me.dgv_Find.Size = New System.Drawing.Size(453, 215)
        Me.dgv_Find.TabIndex = 16
        '
        'Tab_BottomRow
        '
        Me.Tab_BottomRow.ColumnCount = 5
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 91.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 82.0!))
        Me.Tab_BottomRow.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Help, 0, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Export, 3, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Cancel, 4, 0)
        Me.Tab_BottomRow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_BottomRow.Location = New System.Drawing.Point(3, 444)
        Me.Tab_BottomRow.Name = "Tab_BottomRow"
        Me.Tab_BottomRow.RowCount = 1
        Me.Tab_BottomRow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_BottomRow.Size = New System.Drawing.Size(453, 32)
        Me.Tab_BottomRow.TabIndex = 14
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_QuickTip.Location = New System.Drawing.Point(81, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(74, 26)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'btn_Help
        '
        Me.btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(72, 26)
        Me.btn_Help.TabIndex = 4
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'btn_Export
        '
        Me.btn_Export.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Export.Location = New System.Drawing.Point(283, 3)
        Me.btn_Export.Name = "btn_Export"
        Me.btn_Export.Size = New System.Drawing.Size(85, 26)
        Me.btn_Export.TabIndex = 2
        Me.btn_Export.Text = "View Details"
        Me.btn_Export.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Cancel.Location = New System.Drawing.Point(374, 3)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(76, 26)
        Me.btn_Cancel.TabIndex = 3
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Frm_FindAllFromFields
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(459, 479)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_FindAllFromFields"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Find & Navigate"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grp_FindValues.ResumeLayout(False)
        Me.grp_FindValues.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgv_Find, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_BottomRow.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grp_FindValues As System.Windows.Forms.GroupBox
    Friend WithEvents tb_FindValue As System.Windows.Forms.TextBox
    Friend WithEvents lb_Find As System.Windows.Forms.Label
    Friend WithEvents Tab_BottomRow As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btn_Export As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lb_Column As System.Windows.Forms.Label
    Friend WithEvents clb_Column As System.Windows.Forms.CheckedListBox
    Friend WithEvents dgv_Find As MyDataGridViewResults.MyDataGridViewResults
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_Find As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Contains As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_EntireContents As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
