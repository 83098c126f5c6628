<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SelectMultipleColumn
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_SelectMultipleColumn))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_SelectMultipleCol = New System.Windows.Forms.CheckedListBox()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Ok = New System.Windows.Forms.Button()
        Me.Btn_FullUp3 = New System.Windows.Forms.Button()
        Me.Btn_FullDown3 = New System.Windows.Forms.Button()
        Me.Btn_Up3 = New System.Windows.Forms.Button()
        Me.Btn_Down3 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Btn_FullUp3)
        Me.GroupBox1.Controls.Add(Me.Btn_FullDown3)
        Me.GroupBox1.Controls.Add(Me.Btn_Up3)
        Me.GroupBox1.Controls.Add(Me.Btn_Down3)
        Me.GroupBox1.Controls.Add(Me.Chk_SelectAll)
        Me.GroupBox1.Controls.Add(Me.Chk_SelectMultipleCol)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 15)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(292, 238)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Columns :"
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(30, 212)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 4
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_SelectMultipleCol
        '
        Me.Chk_SelectMultipleCol.CheckOnClick = True
        Me.Chk_SelectMultipleCol.FormattingEnabled = True
        Me.Chk_SelectMultipleCol.Location = New System.Drawing.Point(30, 24)
        Me.Chk_SelectMultipleCol.Name = "Chk_SelectMultipleCol"
        Me.Chk_SelectMultipleCol.Size = New System.Drawing.Size(215, 184)
        Me.Chk_SelectMultipleCol.TabIndex = 3
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(229, 259)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 1
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Ok
        '
        Me.Btn_Ok.Location = New System.Drawing.Point(148, 259)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Ok.TabIndex = 2
        Me.Btn_Ok.Text = "Ok"
        Me.Btn_Ok.UseVisualStyleBackColor = True
        '
        'Btn_FullUp3
        '
        Me.Btn_FullUp3.FlatAppearance.BorderSize = 0
        Me.Btn_FullUp3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_FullUp3.Image = My.Resources.Resources.FullUp
        Me.Btn_FullUp3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_FullUp3.Location = New System.Drawing.Point(255, 39)
        Me.Btn_FullUp3.Name = "Btn_FullUp3"
        Me.Btn_FullUp3.Size = New System.Drawing.Size(27, 27)
        Me.Btn_FullUp3.TabIndex = 75
        Me.Btn_FullUp3.UseVisualStyleBackColor = True
        '
        'Btn_FullDown3
        '
        Me.Btn_FullDown3.FlatAppearance.BorderSize = 0
        Me.Btn_FullDown3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_FullDown3.Image = My.Resources.Resources.FullDown
        Me.Btn_FullDown3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_FullDown3.Location = New System.Drawing.Point(255, 166)
        Me.Btn_FullDown3.Name = "Btn_FullDown3"
        Me.Btn_FullDown3.Size = New System.Drawing.Size(27, 27)
        Me.Btn_FullDown3.TabIndex = 76
        Me.Btn_FullDown3.UseVisualStyleBackColor = True
        '
        'Btn_Up3
        '
        Me.Btn_Up3.FlatAppearance.BorderSize = 0
        Me.Btn_Up3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Up3.Image = My.Resources.Resources.arrow_top
        Me.Btn_Up3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Up3.Location = New System.Drawing.Point(255, 79)
        Me.Btn_Up3.Name = "Btn_Up3"
        Me.Btn_Up3.Size = New System.Drawing.Size(27, 27)
        Me.Btn_Up3.TabIndex = 73
        Me.Btn_Up3.UseVisualStyleBackColor = True
        '
        'Btn_Down3
        '
        Me.Btn_Down3.FlatAppearance.BorderSize = 0
        Me.Btn_Down3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Down3.Image = My.Resources.Resources.arrow_down
        Me.Btn_Down3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Btn_Down3.Location = New System.Drawing.Point(255, 122)
        Me.Btn_Down3.Name = "Btn_Down3"
        Me.Btn_Down3.Size = New System.Drawing.Size(27, 27)
        Me.Btn_Down3.TabIndex = 74
        Me.Btn_Down3.UseVisualStyleBackColor = True
        '
        'Frm_SelectMultipleColumn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(313, 286)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_SelectMultipleColumn"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Multiple Column"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Ok As System.Windows.Forms.Button
    Friend WithEvents Chk_SelectMultipleCol As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_FullUp3 As System.Windows.Forms.Button
    Friend WithEvents Btn_FullDown3 As System.Windows.Forms.Button
    Friend WithEvents Btn_Up3 As System.Windows.Forms.Button
    Friend WithEvents Btn_Down3 As System.Windows.Forms.Button
End Class
