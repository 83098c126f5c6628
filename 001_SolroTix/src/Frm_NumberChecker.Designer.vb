<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_NumberChecker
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lb_Column1 = New System.Windows.Forms.Label()
        Me.lb_Column2 = New System.Windows.Forms.Label()
        Me.cmb_Column1 = New System.Windows.Forms.ComboBox()
        Me.cmb_Column2 = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.chk_MissingDigitCheck = New System.Windows.Forms.CheckBox()
        Me.chk_TranspositionErrorCheck = New System.Windows.Forms.CheckBox()
        Me.Tab_BottomRow = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_Ok = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Tab_BottomRow.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Tab_BottomRow, 0, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 13.17829!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 86.82171!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 97.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(409, 250)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 26.55087!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 73.44913!))
        Me.TableLayoutPanel2.Controls.Add(Me.lb_Column1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lb_Column2, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cmb_Column1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmb_Column2, 1, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 18)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 44.21053!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 55.78947!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(403, 93)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'lb_Column1
        '
        Me.lb_Column1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_Column1.AutoSize = True
        Me.lb_Column1.Location = New System.Drawing.Point(3, 14)
        Me.lb_Column1.Name = "lb_Column1"
        Me.lb_Column1.Size = New System.Drawing.Size(61, 13)
        Me.lb_Column1.TabIndex = 0
        Me.lb_Column1.Text = "Initial Value"
        '
        'lb_Column2
        '
        Me.lb_Column2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_Column2.AutoSize = True
        Me.lb_Column2.Location = New System.Drawing.Point(3, 60)
        Me.lb_Column2.Name = "lb_Column2"
        Me.lb_Column2.Size = New System.Drawing.Size(94, 13)
        Me.lb_Column2.TabIndex = 1
        Me.lb_Column2.Text = "Comparision Value"
        '
        'cmb_Column1
        '
        Me.cmb_Column1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmb_Column1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Column1.FormattingEnabled = True
        Me.cmb_Column1.Location = New System.Drawing.Point(110, 10)
        Me.cmb_Column1.Name = "cmb_Column1"
        Me.cmb_Column1.Size = New System.Drawing.Size(214, 21)
        Me.cmb_Column1.TabIndex = 2
        '
        'cmb_Column2
        '
        Me.cmb_Column2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmb_Column2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Column2.FormattingEnabled = True
        Me.cmb_Column2.Location = New System.Drawing.Point(110, 56)
        Me.cmb_Column2.Name = "cmb_Column2"
        Me.cmb_Column2.Size = New System.Drawing.Size(214, 21)
        Me.cmb_Column2.TabIndex = 3
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.chk_MissingDigitCheck, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.chk_TranspositionErrorCheck, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 117)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 43.29897!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 56.70103!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(403, 91)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'chk_MissingDigitCheck
        '
        Me.chk_MissingDigitCheck.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chk_MissingDigitCheck.AutoSize = True
        Me.chk_MissingDigitCheck.Location = New System.Drawing.Point(3, 11)
        Me.chk_MissingDigitCheck.Name = "chk_MissingDigitCheck"
        Me.chk_MissingDigitCheck.Size = New System.Drawing.Size(119, 17)
        Me.chk_MissingDigitCheck.TabIndex = 0
        Me.chk_MissingDigitCheck.Text = "Missing Digit Check"
        Me.chk_MissingDigitCheck.UseVisualStyleBackColor = True
        '
        'chk_TranspositionErrorCheck
        '
        Me.chk_TranspositionErrorCheck.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chk_TranspositionErrorCheck.AutoSize = True
        Me.chk_TranspositionErrorCheck.Location = New System.Drawing.Point(3, 56)
        Me.chk_TranspositionErrorCheck.Name = "chk_TranspositionErrorCheck"
        Me.chk_TranspositionErrorCheck.Size = New System.Drawing.Size(148, 17)
        Me.chk_TranspositionErrorCheck.TabIndex = 1
        Me.chk_TranspositionErrorCheck.Text = "Transposition Error Check"
        Me.chk_TranspositionErrorCheck.UseVisualStyleBackColor = True
        '
        'Tab_BottomRow
        '
        Me.Tab_BottomRow.ColumnCount = 5
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 71.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 74.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 89.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 87.0!))
        Me.Tab_BottomRow.Controls.Add(Me.Btn_QuickTip, 0, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Ok, 3, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Cancel, 4, 0)
        Me.Tab_BottomRow.Controls.Add(Me.Btn_Help, 0, 0)
        Me.Tab_BottomRow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_BottomRow.Location = New System.Drawing.Point(3, 214)
        Me.Tab_BottomRow.Name = "Tab_BottomRow"
        Me.Tab_BottomRow.RowCount = 1
        Me.Tab_BottomRow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_BottomRow.Size = New System.Drawing.Size(403, 33)
        Me.Tab_BottomRow.TabIndex = 5
        '
        'btn_Ok
        '
        Me.btn_Ok.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Ok.Location = New System.Drawing.Point(230, 3)
        Me.btn_Ok.Name = "btn_Ok"
        Me.btn_Ok.Size = New System.Drawing.Size(83, 27)
        Me.btn_Ok.TabIndex = 2
        Me.btn_Ok.Text = "OK"
        Me.btn_Ok.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Cancel.Location = New System.Drawing.Point(319, 3)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(81, 27)
        Me.btn_Cancel.TabIndex = 3
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Btn_Help.Location = New System.Drawing.Point(3, 3)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(76, 27)
        Me.Btn_Help.TabIndex = 4
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(85, 3)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(65, 27)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_NumberChecker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(409, 250)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_NumberChecker"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Verify Number"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.Tab_BottomRow.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lb_Column1 As System.Windows.Forms.Label
    Friend WithEvents lb_Column2 As System.Windows.Forms.Label
    Friend WithEvents cmb_Column1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_Column2 As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chk_MissingDigitCheck As System.Windows.Forms.CheckBox
    Friend WithEvents chk_TranspositionErrorCheck As System.Windows.Forms.CheckBox
    Friend WithEvents Tab_BottomRow As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btn_Ok As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
