<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SpecificComments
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Tab_BottomRow = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.btn_Ok = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grp_Range = New System.Windows.Forms.GroupBox()
        Me.tb_EColumn = New System.Windows.Forms.TextBox()
        Me.tb_ERow = New System.Windows.Forms.TextBox()
        Me.tb_SColumn = New System.Windows.Forms.TextBox()
        Me.tb_SRow = New System.Windows.Forms.TextBox()
        Me.lb_ERow = New System.Windows.Forms.Label()
        Me.lb_EColumn = New System.Windows.Forms.Label()
        Me.lb_SColumn = New System.Windows.Forms.Label()
        Me.lb_SRow = New System.Windows.Forms.Label()
        Me.rbtn_Range = New System.Windows.Forms.RadioButton()
        Me.rbtn_EntireSheet = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lst_AddWords = New System.Windows.Forms.ListBox()
        Me.tb_AddWord = New System.Windows.Forms.TextBox()
        Me.btn_AddWord = New System.Windows.Forms.Button()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_RemoveSelWord = New System.Windows.Forms.Button()
        Me.btn_RemoveAllWord = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Tab_BottomRow.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grp_Range.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Tab_BottomRow, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 37.2449!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 62.7551!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(548, 427)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Tab_BottomRow
        '
        Me.Tab_BottomRow.ColumnCount = 5
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 213.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 89.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 87.0!))
        Me.Tab_BottomRow.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Ok, 3, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Cancel, 4, 0)
        Me.Tab_BottomRow.Controls.Add(Me.Btn_Help, 0, 0)
        Me.Tab_BottomRow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_BottomRow.Location = New System.Drawing.Point(3, 390)
        Me.Tab_BottomRow.Name = "Tab_BottomRow"
        Me.Tab_BottomRow.RowCount = 1
        Me.Tab_BottomRow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_BottomRow.Size = New System.Drawing.Size(542, 34)
        Me.Tab_BottomRow.TabIndex = 6
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_QuickTip.Location = New System.Drawing.Point(80, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(70, 28)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'btn_Ok
        '
        Me.btn_Ok.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Ok.Location = New System.Drawing.Point(369, 3)
        Me.btn_Ok.Name = "btn_Ok"
        Me.btn_Ok.Size = New System.Drawing.Size(83, 28)
        Me.btn_Ok.TabIndex = 2
        Me.btn_Ok.Text = "OK"
        Me.btn_Ok.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Cancel.Location = New System.Drawing.Point(458, 3)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(81, 28)
        Me.btn_Cancel.TabIndex = 3
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(71, 28)
        Me.Btn_Help.TabIndex = 4
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grp_Range)
        Me.GroupBox1.Controls.Add(Me.rbtn_Range)
        Me.GroupBox1.Controls.Add(Me.rbtn_EntireSheet)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(542, 138)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Source"
        '
        'grp_Range
        '
        Me.grp_Range.Controls.Add(Me.tb_EColumn)
        Me.grp_Range.Controls.Add(Me.tb_ERow)
        Me.grp_Range.Controls.Add(Me.tb_SColumn)
        Me.grp_Range.Controls.Add(Me.tb_SRow)
        Me.grp_Range.Controls.Add(Me.lb_ERow)
        Me.grp_Range.Controls.Add(Me.lb_EColumn)
        Me.grp_Range.Controls.Add(Me.lb_SColumn)
        Me.grp_Range.Controls.Add(Me.lb_SRow)
        Me.grp_Range.Location = New System.Drawing.Point(9, 42)
        Me.grp_Range.Name = "grp_Range"
        Me.grp_Range.Size = New System.Drawing.Size(524, 149)
        Me.grp_Range.TabIndex = 3
        Me.grp_Range.TabStop = False
        Me.grp_Range.Text = "Range"
        '
        'tb_EColumn
        '
        Me.tb_EColumn.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_EColumn.Location = New System.Drawing.Point(358, 56)
        Me.tb_EColumn.MaxLength = 5
        Me.tb_EColumn.Name = "tb_EColumn"
        Me.tb_EColumn.Size = New System.Drawing.Size(137, 20)
        Me.tb_EColumn.TabIndex = 7
        '
        'tb_ERow
        '
        Me.tb_ERow.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_ERow.Location = New System.Drawing.Point(358, 19)
        Me.tb_ERow.MaxLength = 7
        Me.tb_ERow.Name = "tb_ERow"
        Me.tb_ERow.Size = New System.Drawing.Size(137, 20)
        Me.tb_ERow.TabIndex = 6
        '
        'tb_SColumn
        '
        Me.tb_SColumn.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_SColumn.Location = New System.Drawing.Point(102, 56)
        Me.tb_SColumn.MaxLength = 5
        Me.tb_SColumn.Name = "tb_SColumn"
        Me.tb_SColumn.Size = New System.Drawing.Size(137, 20)
        Me.tb_SColumn.TabIndex = 5
        '
        'tb_SRow
        '
        Me.tb_SRow.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.tb_SRow.Location = New System.Drawing.Point(102, 20)
        Me.tb_SRow.MaxLength = 7
        Me.tb_SRow.Name = "tb_SRow"
        Me.tb_SRow.Size = New System.Drawing.Size(137, 20)
        Me.tb_SRow.TabIndex = 4
        '
        'lb_ERow
        '
        Me.lb_ERow.AutoSize = True
        Me.lb_ERow.Location = New System.Drawing.Point(264, 21)
        Me.lb_ERow.Name = "lb_ERow"
        Me.lb_ERow.Size = New System.Drawing.Size(71, 13)
        Me.lb_ERow.TabIndex = 3
        Me.lb_ERow.Text = "End Row No."
        '
        'lb_EColumn
        '
        Me.lb_EColumn.AutoSize = True
        Me.lb_EColumn.Location = New System.Drawing.Point(264, 61)
        Me.lb_EColumn.Name = "lb_EColumn"
        Me.lb_EColumn.Size = New System.Drawing.Size(84, 13)
        Me.lb_EColumn.TabIndex = 2
        Me.lb_EColumn.Text = "End Column No."
        '
        'lb_SColumn
        '
        Me.lb_SColumn.AutoSize = True
        Me.lb_SColumn.Location = New System.Drawing.Point(6, 61)
        Me.lb_SColumn.Name = "lb_SColumn"
        Me.lb_SColumn.Size = New System.Drawing.Size(87, 13)
        Me.lb_SColumn.TabIndex = 1
        Me.lb_SColumn.Text = "Start Column No."
        '
        'lb_SRow
        '
        Me.lb_SRow.AutoSize = True
        Me.lb_SRow.Location = New System.Drawing.Point(6, 25)
        Me.lb_SRow.Name = "lb_SRow"
        Me.lb_SRow.Size = New System.Drawing.Size(74, 13)
        Me.lb_SRow.TabIndex = 0
        Me.lb_SRow.Text = "Start Row No."
        '
        'rbtn_Range
        '
        Me.rbtn_Range.AutoSize = True
        Me.rbtn_Range.Location = New System.Drawing.Point(262, 19)
        Me.rbtn_Range.Name = "rbtn_Range"
        Me.rbtn_Range.Size = New System.Drawing.Size(57, 17)
        Me.rbtn_Range.TabIndex = 1
        Me.rbtn_Range.TabStop = True
        Me.rbtn_Range.Text = "Range"
        Me.rbtn_Range.UseVisualStyleBackColor = True
        '
        'rbtn_EntireSheet
        '
        Me.rbtn_EntireSheet.AutoSize = True
        Me.rbtn_EntireSheet.Location = New System.Drawing.Point(141, 19)
        Me.rbtn_EntireSheet.Name = "rbtn_EntireSheet"
        Me.rbtn_EntireSheet.Size = New System.Drawing.Size(83, 17)
        Me.rbtn_EntireSheet.TabIndex = 0
        Me.rbtn_EntireSheet.TabStop = True
        Me.rbtn_EntireSheet.Text = "Entire Sheet"
        Me.rbtn_EntireSheet.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 71.92308!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 28.07692!))
        Me.TableLayoutPanel2.Controls.Add(Me.lst_AddWords, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.tb_AddWord, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btn_AddWord, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 1, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 147)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 17.46725!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 82.53275!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(542, 237)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'lst_AddWords
        '
        Me.lst_AddWords.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lst_AddWords.FormattingEnabled = True
        Me.lst_AddWords.Location = New System.Drawing.Point(3, 44)
        Me.lst_AddWords.Name = "lst_AddWords"
        Me.lst_AddWords.Size = New System.Drawing.Size(383, 190)
        Me.lst_AddWords.TabIndex = 0
        '
        'tb_AddWord
        '
        Me.tb_AddWord.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_AddWord.Location = New System.Drawing.Point(3, 3)
        Me.tb_AddWord.Name = "tb_AddWord"
        Me.tb_AddWord.Size = New System.Drawing.Size(383, 20)
        Me.tb_AddWord.TabIndex = 1
        '
        'btn_AddWord
        '
        Me.btn_AddWord.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_AddWord.Location = New System.Drawing.Point(392, 3)
        Me.btn_AddWord.Name = "btn_AddWord"
        Me.btn_AddWord.Size = New System.Drawing.Size(147, 35)
        Me.btn_AddWord.TabIndex = 2
        Me.btn_AddWord.Text = "Add Word"
        Me.btn_AddWord.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.btn_RemoveSelWord, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btn_RemoveAllWord, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(392, 44)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 53.33333!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 46.66667!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 109.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(147, 190)
        Me.TableLayoutPanel3.TabIndex = 3
        '
        'btn_RemoveSelWord
        '
        Me.btn_RemoveSelWord.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_RemoveSelWord.Location = New System.Drawing.Point(3, 3)
        Me.btn_RemoveSelWord.Name = "btn_RemoveSelWord"
        Me.btn_RemoveSelWord.Size = New System.Drawing.Size(141, 37)
        Me.btn_RemoveSelWord.TabIndex = 0
        Me.btn_RemoveSelWord.Text = "Remove Selected Word"
        Me.btn_RemoveSelWord.UseVisualStyleBackColor = True
        '
        'btn_RemoveAllWord
        '
        Me.btn_RemoveAllWord.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_RemoveAllWord.Location = New System.Drawing.Point(3, 46)
        Me.btn_RemoveAllWord.Name = "btn_RemoveAllWord"
        Me.btn_RemoveAllWord.Size = New System.Drawing.Size(141, 31)
        Me.btn_RemoveAllWord.TabIndex = 1
        Me.btn_RemoveAllWord.Text = "Remove All Words"
        Me.btn_RemoveAllWord.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Frm_SpecificComments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(548, 427)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "Frm_SpecificComments"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Search Comments"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Tab_BottomRow.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grp_Range.ResumeLayout(False)
        Me.grp_Range.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtn_Range As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn_EntireSheet As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lst_AddWords As System.Windows.Forms.ListBox
    Friend WithEvents tb_AddWord As System.Windows.Forms.TextBox
    Friend WithEvents btn_AddWord As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btn_RemoveSelWord As System.Windows.Forms.Button
    Friend WithEvents btn_RemoveAllWord As System.Windows.Forms.Button
    Friend WithEvents Tab_BottomRow As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btn_Ok As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents grp_Range As System.Windows.Forms.GroupBox
    Friend WithEvents lb_ERow As System.Windows.Forms.Label
    Friend WithEvents lb_EColumn As System.Windows.Forms.Label
    Friend WithEvents lb_SColumn As System.Windows.Forms.Label
    Friend WithEvents lb_SRow As System.Windows.Forms.Label
    Friend WithEvents tb_EColumn As System.Windows.Forms.TextBox
    Friend WithEvents tb_ERow As System.Windows.Forms.TextBox
    Friend WithEvents tb_SColumn As System.Windows.Forms.TextBox
    Friend WithEvents tb_SRow As System.Windows.Forms.TextBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
