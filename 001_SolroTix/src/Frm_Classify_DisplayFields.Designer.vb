<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Classify_DisplayFields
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_Classify_DisplayFields))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Chk_DisFld_SelectAll = New System.Windows.Forms.CheckBox
        Me.Chk_DisplayFlds = New System.Windows.Forms.CheckedListBox
        Me.Btn_Cancel = New System.Windows.Forms.Button
        Me.Btn_Ok = New System.Windows.Forms.Button
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Chk_DisFld_SelectAll)
        Me.GroupBox2.Controls.Add(Me.Chk_DisplayFlds)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(348, 265)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Display Fields :"
        '
        'Chk_DisFld_SelectAll
        '
        Me.Chk_DisFld_SelectAll.AutoSize = True
        Me.Chk_DisFld_SelectAll.Location = New System.Drawing.Point(43, 225)
        Me.Chk_DisFld_SelectAll.Name = "Chk_DisFld_SelectAll"
        Me.Chk_DisFld_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_DisFld_SelectAll.TabIndex = 1
        Me.Chk_DisFld_SelectAll.Text = "Select All"
        Me.Chk_DisFld_SelectAll.UseVisualStyleBackColor = True
        '
        'Chk_DisplayFlds
        '
        Me.Chk_DisplayFlds.CheckOnClick = True
        Me.Chk_DisplayFlds.FormattingEnabled = True
        Me.Chk_DisplayFlds.Location = New System.Drawing.Point(43, 34)
        Me.Chk_DisplayFlds.Name = "Chk_DisplayFlds"
        Me.Chk_DisplayFlds.Size = New System.Drawing.Size(276, 184)
        Me.Chk_DisplayFlds.TabIndex = 0
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(283, 277)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 2
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_Ok
        '
        Me.Btn_Ok.Location = New System.Drawing.Point(201, 277)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Ok.TabIndex = 3
        Me.Btn_Ok.Text = "OK"
        Me.Btn_Ok.UseVisualStyleBackColor = True
        '
        'Frm_Classify_DisplayFields
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(362, 303)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Classify_DisplayFields"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Classify - Display Fields"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Chk_DisFld_SelectAll As CheckBox
    Friend WithEvents Chk_DisplayFlds As CheckedListBox
    Friend WithEvents Btn_Cancel As Button
    Friend WithEvents Btn_Ok As Button
End Class
