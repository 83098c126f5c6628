<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_FillfromAbove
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_FillfromAbove))
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.chkl_SelectCol = New System.Windows.Forms.CheckedListBox()
        Me.chk_selectAll = New System.Windows.Forms.CheckBox()
        Me.txt_from = New System.Windows.Forms.TextBox()
        Me.txt_To = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.rb_SelectColumn = New System.Windows.Forms.RadioButton()
        Me.rb_selectRange = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(2, 315)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Help.TabIndex = 26
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.Location = New System.Drawing.Point(306, 315)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 25
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(225, 315)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.Btn_OK.TabIndex = 24
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'chkl_SelectCol
        '
        Me.chkl_SelectCol.CheckOnClick = True
        Me.chkl_SelectCol.FormattingEnabled = True
        Me.chkl_SelectCol.Location = New System.Drawing.Point(16, 19)
        Me.chkl_SelectCol.Name = "chkl_SelectCol"
        Me.chkl_SelectCol.Size = New System.Drawing.Size(296, 109)
        Me.chkl_SelectCol.TabIndex = 27
        '
        'chk_selectAll
        '
        Me.chk_selectAll.AutoSize = True
        Me.chk_selectAll.Location = New System.Drawing.Point(16, 134)
        Me.chk_selectAll.Name = "chk_selectAll"
        Me.chk_selectAll.Size = New System.Drawing.Size(70, 17)
        Me.chk_selectAll.TabIndex = 28
        Me.chk_selectAll.Text = "Select All"
        Me.chk_selectAll.UseVisualStyleBackColor = True
        '
        'txt_from
        '
        Me.txt_from.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_from.Location = New System.Drawing.Point(42, 25)
        Me.txt_from.Name = "txt_from"
        Me.txt_from.Size = New System.Drawing.Size(108, 20)
        Me.txt_from.TabIndex = 30
        '
        'txt_To
        '
        Me.txt_To.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_To.Location = New System.Drawing.Point(208, 25)
        Me.txt_To.Name = "txt_To"
        Me.txt_To.Size = New System.Drawing.Size(108, 20)
        Me.txt_To.TabIndex = 31
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "From"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(170, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 13)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "To"
        '
        'rb_SelectColumn
        '
        Me.rb_SelectColumn.AutoSize = True
        Me.rb_SelectColumn.Checked = True
        Me.rb_SelectColumn.Location = New System.Drawing.Point(15, 12)
        Me.rb_SelectColumn.Name = "rb_SelectColumn"
        Me.rb_SelectColumn.Size = New System.Drawing.Size(99, 17)
        Me.rb_SelectColumn.TabIndex = 34
        Me.rb_SelectColumn.TabStop = True
        Me.rb_SelectColumn.Text = "Select Column :"
        Me.rb_SelectColumn.UseVisualStyleBackColor = True
        '
        'rb_selectRange
        '
        Me.rb_selectRange.AutoSize = True
        Me.rb_selectRange.Location = New System.Drawing.Point(15, 203)
        Me.rb_selectRange.Name = "rb_selectRange"
        Me.rb_selectRange.Size = New System.Drawing.Size(96, 17)
        Me.rb_selectRange.TabIndex = 35
        Me.rb_selectRange.Text = "Select Range :"
        Me.rb_selectRange.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkl_SelectCol)
        Me.GroupBox1.Controls.Add(Me.chk_selectAll)
        Me.GroupBox1.Location = New System.Drawing.Point(30, 35)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(351, 153)
        Me.GroupBox1.TabIndex = 36
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txt_from)
        Me.GroupBox2.Controls.Add(Me.txt_To)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Location = New System.Drawing.Point(30, 226)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(351, 65)
        Me.GroupBox2.TabIndex = 37
        Me.GroupBox2.TabStop = False
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(83, 315)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 38
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_FillfromAbove
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Btn_Cancel
        Me.ClientSize = New System.Drawing.Size(385, 340)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.rb_selectRange)
        Me.Controls.Add(Me.rb_SelectColumn)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_FillfromAbove"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fill from Above Cells"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Btn_Help As Button
    Friend WithEvents Btn_Cancel As Button
    Friend WithEvents Btn_OK As Button
    Friend WithEvents chkl_SelectCol As CheckedListBox
    Friend WithEvents chk_selectAll As CheckBox
    Friend WithEvents txt_from As TextBox
    Friend WithEvents txt_To As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents rb_SelectColumn As RadioButton
    Friend WithEvents rb_selectRange As RadioButton
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
End Class
