<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SaveWorkBooks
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_SaveWorkBooks))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Rb_SaveCopy = New System.Windows.Forms.RadioButton()
        Me.Rb_Save_Continue = New System.Windows.Forms.RadioButton()
        Me.Rb_Save_Close = New System.Windows.Forms.RadioButton()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Ok = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Rb_SaveCopy)
        Me.GroupBox2.Controls.Add(Me.Rb_Save_Continue)
        Me.GroupBox2.Controls.Add(Me.Rb_Save_Close)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(270, 164)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Options :"
        '
        'Rb_SaveCopy
        '
        Me.Rb_SaveCopy.AutoSize = True
        Me.Rb_SaveCopy.Checked = True
        Me.Rb_SaveCopy.Location = New System.Drawing.Point(75, 40)
        Me.Rb_SaveCopy.Name = "Rb_SaveCopy"
        Me.Rb_SaveCopy.Size = New System.Drawing.Size(77, 17)
        Me.Rb_SaveCopy.TabIndex = 1
        Me.Rb_SaveCopy.TabStop = True
        Me.Rb_SaveCopy.Text = "Save Copy"
        Me.Rb_SaveCopy.UseVisualStyleBackColor = True
        '
        'Rb_Save_Continue
        '
        Me.Rb_Save_Continue.AutoSize = True
        Me.Rb_Save_Continue.Location = New System.Drawing.Point(75, 76)
        Me.Rb_Save_Continue.Name = "Rb_Save_Continue"
        Me.Rb_Save_Continue.Size = New System.Drawing.Size(104, 17)
        Me.Rb_Save_Continue.TabIndex = 2
        Me.Rb_Save_Continue.Text = "Save && Continue"
        Me.Rb_Save_Continue.UseVisualStyleBackColor = True
        '
        'Rb_Save_Close
        '
        Me.Rb_Save_Close.AutoSize = True
        Me.Rb_Save_Close.Location = New System.Drawing.Point(75, 113)
        Me.Rb_Save_Close.Name = "Rb_Save_Close"
        Me.Rb_Save_Close.Size = New System.Drawing.Size(88, 17)
        Me.Rb_Save_Close.TabIndex = 3
        Me.Rb_Save_Close.Text = "Save && Close"
        Me.Rb_Save_Close.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(5, 177)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(60, 23)
        Me.Btn_Help.TabIndex = 1
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Btn_Ok
        '
        Me.Btn_Ok.Location = New System.Drawing.Point(140, 177)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Size = New System.Drawing.Size(65, 23)
        Me.Btn_Ok.TabIndex = 2
        Me.Btn_Ok.Text = "Ok"
        Me.Btn_Ok.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(209, 177)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(66, 23)
        Me.Btn_Cancel.TabIndex = 3
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(68, 177)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(70, 23)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Frm_SaveWorkBooks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(279, 205)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.Btn_Help)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_SaveWorkBooks"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Save Workbooks"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_SaveCopy As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Save_Continue As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_Save_Close As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Ok As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_QuickTip As Button
End Class
