<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_CountWords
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_CountWords))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Rb_ActiveWorkbook = New System.Windows.Forms.RadioButton()
        Me.Rb_ActiveSheet = New System.Windows.Forms.RadioButton()
        Me.Rb_SelectedRange = New System.Windows.Forms.RadioButton()
        Me.Rb_SelectedCell = New System.Windows.Forms.RadioButton()
        Me.Grp_SelectedCell = New System.Windows.Forms.GroupBox()
        Me.Txt_CellRange = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Grp_SelectedRange = New System.Windows.Forms.GroupBox()
        Me.Txt_RangeTo = New System.Windows.Forms.TextBox()
        Me.Txt_RangeFrom = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Ok = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Grp_SelectedCell.SuspendLayout()
        Me.Grp_SelectedRange.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.Grp_SelectedCell)
        Me.GroupBox1.Controls.Add(Me.Grp_SelectedRange)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(385, 231)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Rb_ActiveWorkbook)
        Me.GroupBox2.Controls.Add(Me.Rb_ActiveSheet)
        Me.GroupBox2.Controls.Add(Me.Rb_SelectedRange)
        Me.GroupBox2.Controls.Add(Me.Rb_SelectedCell)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 14)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(370, 75)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Options :"
        '
        'Rb_ActiveWorkbook
        '
        Me.Rb_ActiveWorkbook.AutoSize = True
        Me.Rb_ActiveWorkbook.Location = New System.Drawing.Point(204, 48)
        Me.Rb_ActiveWorkbook.Name = "Rb_ActiveWorkbook"
        Me.Rb_ActiveWorkbook.Size = New System.Drawing.Size(108, 17)
        Me.Rb_ActiveWorkbook.TabIndex = 3
        Me.Rb_ActiveWorkbook.Text = "Active Workbook"
        Me.Rb_ActiveWorkbook.UseVisualStyleBackColor = True
        '
        'Rb_ActiveSheet
        '
        Me.Rb_ActiveSheet.AutoSize = True
        Me.Rb_ActiveSheet.Location = New System.Drawing.Point(74, 48)
        Me.Rb_ActiveSheet.Name = "Rb_ActiveSheet"
        Me.Rb_ActiveSheet.Size = New System.Drawing.Size(86, 17)
        Me.Rb_ActiveSheet.TabIndex = 2
        Me.Rb_ActiveSheet.Text = "Active Sheet"
        Me.Rb_ActiveSheet.UseVisualStyleBackColor = True
        '
        'Rb_SelectedRange
        '
        Me.Rb_SelectedRange.AutoSize = True
        Me.Rb_SelectedRange.Location = New System.Drawing.Point(204, 25)
        Me.Rb_SelectedRange.Name = "Rb_SelectedRange"
        Me.Rb_SelectedRange.Size = New System.Drawing.Size(102, 17)
        Me.Rb_SelectedRange.TabIndex = 1
        Me.Rb_SelectedRange.Text = "Selected Range"
        Me.Rb_SelectedRange.UseVisualStyleBackColor = True
        '
        'Rb_SelectedCell
        '
        Me.Rb_SelectedCell.AutoSize = True
        Me.Rb_SelectedCell.Checked = True
        Me.Rb_SelectedCell.Location = New System.Drawing.Point(73, 25)
        Me.Rb_SelectedCell.Name = "Rb_SelectedCell"
        Me.Rb_SelectedCell.Size = New System.Drawing.Size(87, 17)
        Me.Rb_SelectedCell.TabIndex = 0
        Me.Rb_SelectedCell.TabStop = True
        Me.Rb_SelectedCell.Text = "Selected Cell"
        Me.Rb_SelectedCell.UseVisualStyleBackColor = True
        '
        'Grp_SelectedCell
        '
        Me.Grp_SelectedCell.Controls.Add(Me.Txt_CellRange)
        Me.Grp_SelectedCell.Controls.Add(Me.Label1)
        Me.Grp_SelectedCell.Location = New System.Drawing.Point(9, 95)
        Me.Grp_SelectedCell.Name = "Grp_SelectedCell"
        Me.Grp_SelectedCell.Size = New System.Drawing.Size(370, 130)
        Me.Grp_SelectedCell.TabIndex = 1
        Me.Grp_SelectedCell.TabStop = False
        Me.Grp_SelectedCell.Text = "Selected Cell :"
        '
        'Txt_CellRange
        '
        Me.Txt_CellRange.Location = New System.Drawing.Point(187, 43)
        Me.Txt_CellRange.Name = "Txt_CellRange"
        Me.Txt_CellRange.Size = New System.Drawing.Size(99, 20)
        Me.Txt_CellRange.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(71, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Selected Cell Range :"
        '
        'Grp_SelectedRange
        '
        Me.Grp_SelectedRange.Controls.Add(Me.Txt_RangeTo)
        Me.Grp_SelectedRange.Controls.Add(Me.Txt_RangeFrom)
        Me.Grp_SelectedRange.Controls.Add(Me.Label2)
        Me.Grp_SelectedRange.Controls.Add(Me.Label3)
        Me.Grp_SelectedRange.Location = New System.Drawing.Point(9, 95)
        Me.Grp_SelectedRange.Name = "Grp_SelectedRange"
        Me.Grp_SelectedRange.Size = New System.Drawing.Size(370, 130)
        Me.Grp_SelectedRange.TabIndex = 2
        Me.Grp_SelectedRange.TabStop = False
        Me.Grp_SelectedRange.Text = "Selected Range :"
        '
        'Txt_RangeTo
        '
        Me.Txt_RangeTo.Location = New System.Drawing.Point(164, 74)
        Me.Txt_RangeTo.Name = "Txt_RangeTo"
        Me.Txt_RangeTo.Size = New System.Drawing.Size(131, 20)
        Me.Txt_RangeTo.TabIndex = 43
        '
        'Txt_RangeFrom
        '
        Me.Txt_RangeFrom.Location = New System.Drawing.Point(164, 36)
        Me.Txt_RangeFrom.Name = "Txt_RangeFrom"
        Me.Txt_RangeFrom.Size = New System.Drawing.Size(131, 20)
        Me.Txt_RangeFrom.TabIndex = 42
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(76, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "Range From :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(86, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = "Range To :"
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(3, 240)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Help.TabIndex = 9
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(313, 240)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 8
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Ok
        '
        Me.Btn_Ok.Location = New System.Drawing.Point(232, 240)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Ok.TabIndex = 7
        Me.Btn_Ok.Text = "OK"
        Me.Btn_Ok.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(84, 240)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_CountWords
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(393, 273)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_CountWords"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Count Words"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Grp_SelectedCell.ResumeLayout(False)
        Me.Grp_SelectedCell.PerformLayout()
        Me.Grp_SelectedRange.ResumeLayout(False)
        Me.Grp_SelectedRange.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_ActiveWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ActiveSheet As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SelectedRange As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SelectedCell As System.Windows.Forms.RadioButton
    Friend WithEvents Grp_SelectedCell As System.Windows.Forms.GroupBox
    Friend WithEvents Grp_SelectedRange As System.Windows.Forms.GroupBox
    Friend WithEvents Txt_CellRange As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Txt_RangeTo As System.Windows.Forms.TextBox
    Friend WithEvents Txt_RangeFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Ok As System.Windows.Forms.Button
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
