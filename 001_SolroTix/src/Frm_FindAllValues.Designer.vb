<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_FindAllValues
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_FindAllValues))
        Me.tlp_Main = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Rb_Contains = New System.Windows.Forms.RadioButton()
        Me.Rb_EntireContents = New System.Windows.Forms.RadioButton()
        Me.grp_FindValues = New System.Windows.Forms.GroupBox()
        Me.Btn_Find = New System.Windows.Forms.Button()
        Me.tb_FindValue = New System.Windows.Forms.TextBox()
        Me.lb_Find = New System.Windows.Forms.Label()
        Me.dgv_Find = New SolroTix.MyDataGridViewResults.MyDataGridViewResults()
        Me.Tab_BottomRow = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.btn_ViewDetails = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.tlp_Main.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grp_FindValues.SuspendLayout()
        CType(Me.dgv_Find, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_BottomRow.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlp_Main
        '
        Me.tlp_Main.ColumnCount = 1
        Me.tlp_Main.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Main.Controls.Add(Me.GroupBox1, 0, 3)
        Me.tlp_Main.Controls.Add(Me.grp_FindValues, 0, 1)
        Me.tlp_Main.Controls.Add(Me.dgv_Find, 0, 2)
        Me.tlp_Main.Controls.Add(Me.Tab_BottomRow, 0, 4)
        Me.tlp_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_Main.Location = New System.Drawing.Point(0, 0)
        Me.tlp_Main.Name = "tlp_Main"
        Me.tlp_Main.RowCount = 5
        Me.tlp_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 9.0!))
        Me.tlp_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.tlp_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.tlp_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.tlp_Main.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp_Main.Size = New System.Drawing.Size(549, 441)
        Me.tlp_Main.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Rb_Contains)
        Me.GroupBox1.Controls.Add(Me.Rb_EntireContents)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 368)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(543, 32)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Find Options"
        '
        'Rb_Contains
        '
        Me.Rb_Contains.AutoSize = True
        Me.Rb_Contains.Checked = True
        Me.Rb_Contains.Location = New System.Drawing.Point(95, 12)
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
        Me.Rb_EntireContents.Location = New System.Drawing.Point(248, 12)
        Me.Rb_EntireContents.Name = "Rb_EntireContents"
        Me.Rb_EntireContents.Size = New System.Drawing.Size(150, 17)
        Me.Rb_EntireContents.TabIndex = 0
        Me.Rb_EntireContents.Text = "Match Entire Cell Contents"
        Me.Rb_EntireContents.UseVisualStyleBackColor = True
        '
        'grp_FindValues
        '
        Me.grp_FindValues.Controls.Add(Me.Btn_Find)
        Me.grp_FindValues.Controls.Add(Me.tb_FindValue)
        Me.grp_FindValues.Controls.Add(Me.lb_Find)
        Me.grp_FindValues.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grp_FindValues.Location = New System.Drawing.Point(3, 12)
        Me.grp_FindValues.Name = "grp_FindValues"
        Me.grp_FindValues.Size = New System.Drawing.Size(543, 40)
        Me.grp_FindValues.TabIndex = 12
        Me.grp_FindValues.TabStop = False
        '
        'Btn_Find
        '
        Me.Btn_Find.Location = New System.Drawing.Point(459, 11)
        Me.Btn_Find.Name = "Btn_Find"
        Me.Btn_Find.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Find.TabIndex = 13
        Me.Btn_Find.Text = "Find"
        Me.Btn_Find.UseVisualStyleBackColor = True
        '
        'tb_FindValue
        '
        Me.tb_FindValue.Location = New System.Drawing.Point(97, 14)
        Me.tb_FindValue.Name = "tb_FindValue"
        Me.tb_FindValue.Size = New System.Drawing.Size(283, 20)
        Me.tb_FindValue.TabIndex = 11
        '
        'lb_Find
        '
        Me.lb_Find.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_Find.AutoSize = True
        Me.lb_Find.Location = New System.Drawing.Point(9, 17)
        Me.lb_Find.Name = "lb_Find"
        Me.lb_Find.Size = New System.Drawing.Size(62, 13)
        Me.lb_Find.TabIndex = 10
        Me.lb_Find.Text = "Find Values"
        '
        'dgv_Find
        '
        Me.dgv_Find.AllowUserToAddRows = False
        Me.dgv_Find.AllowUserToDeleteRows = False
        Me.dgv_Find.AutoFilter = True
        Me.dgv_Find.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.dgv_Find.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_Find.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgv_Find.Location = New System.Drawing.Point(3, 58)
        Me.dgv_Find.Name = "dgv_Find"
        Me.dgv_Find.Size = New System.Drawing.Size(543, 304)
        Me.dgv_Find.TabIndex = 13
        '
        'Tab_BottomRow
        '
        Me.Tab_BottomRow.ColumnCount = 5
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 82.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 204.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 96.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 82.0!))
        Me.Tab_BottomRow.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Help, 0, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_ViewDetails, 3, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Cancel, 4, 0)
        Me.Tab_BottomRow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_BottomRow.Location = New System.Drawing.Point(3, 406)
        Me.Tab_BottomRow.Name = "Tab_BottomRow"
        Me.Tab_BottomRow.RowCount = 1
        Me.Tab_BottomRow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_BottomRow.Size = New System.Drawing.Size(543, 32)
        Me.Tab_BottomRow.TabIndex = 11
        '
        'btn_Help
        '
        Me.btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(76, 26)
        Me.btn_Help.TabIndex = 4
        Me.btn_Help.Text = "Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'btn_ViewDetails
        '
        Me.btn_ViewDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_ViewDetails.Location = New System.Drawing.Point(368, 3)
        Me.btn_ViewDetails.Name = "btn_ViewDetails"
        Me.btn_ViewDetails.Size = New System.Drawing.Size(90, 26)
        Me.btn_ViewDetails.TabIndex = 2
        Me.btn_ViewDetails.Text = "View Details"
        Me.btn_ViewDetails.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Cancel.Location = New System.Drawing.Point(464, 3)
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
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_QuickTip.Location = New System.Drawing.Point(85, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(73, 26)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_FindAllValues
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(549, 441)
        Me.Controls.Add(Me.tlp_Main)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_FindAllValues"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Find All Values"
        Me.tlp_Main.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grp_FindValues.ResumeLayout(False)
        Me.grp_FindValues.PerformLayout()
        CType(Me.dgv_Find, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_BottomRow.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlp_Main As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grp_FindValues As System.Windows.Forms.GroupBox
    Friend WithEvents tb_FindValue As System.Windows.Forms.TextBox
    Friend WithEvents lb_Find As System.Windows.Forms.Label
    Friend WithEvents Tab_BottomRow As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btn_ViewDetails As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents dgv_Find As MyDataGridViewResults.MyDataGridViewResults
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Find As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_Contains As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_EntireContents As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
