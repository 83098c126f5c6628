<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_ValidateMobileNos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ValidateMobileNos))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_Ignore91 = New System.Windows.Forms.CheckBox()
        Me.Chk_IgnorePlus91 = New System.Windows.Forms.CheckBox()
        Me.Chk_IgnoreZero = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Cbo_GSTINField = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Chk_ExtractValidNos = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_Ignore91)
        Me.GroupBox1.Controls.Add(Me.Chk_IgnorePlus91)
        Me.GroupBox1.Controls.Add(Me.Chk_IgnoreZero)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Cbo_GSTINField)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(321, 122)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Validate Mobile No."
        '
        'Chk_Ignore91
        '
        Me.Chk_Ignore91.AutoSize = True
        Me.Chk_Ignore91.Location = New System.Drawing.Point(115, 98)
        Me.Chk_Ignore91.Name = "Chk_Ignore91"
        Me.Chk_Ignore91.Size = New System.Drawing.Size(94, 17)
        Me.Chk_Ignore91.TabIndex = 49
        Me.Chk_Ignore91.Text = "91 (Start With)"
        Me.Chk_Ignore91.UseVisualStyleBackColor = True
        '
        'Chk_IgnorePlus91
        '
        Me.Chk_IgnorePlus91.AutoSize = True
        Me.Chk_IgnorePlus91.Location = New System.Drawing.Point(115, 79)
        Me.Chk_IgnorePlus91.Name = "Chk_IgnorePlus91"
        Me.Chk_IgnorePlus91.Size = New System.Drawing.Size(100, 17)
        Me.Chk_IgnorePlus91.TabIndex = 48
        Me.Chk_IgnorePlus91.Text = "+91 (Start With)"
        Me.Chk_IgnorePlus91.UseVisualStyleBackColor = True
        '
        'Chk_IgnoreZero
        '
        Me.Chk_IgnoreZero.AutoSize = True
        Me.Chk_IgnoreZero.Location = New System.Drawing.Point(115, 60)
        Me.Chk_IgnoreZero.Name = "Chk_IgnoreZero"
        Me.Chk_IgnoreZero.Size = New System.Drawing.Size(88, 17)
        Me.Chk_IgnoreZero.TabIndex = 47
        Me.Chk_IgnoreZero.Text = "0 (Start With)"
        Me.Chk_IgnoreZero.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(55, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 13)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "Ignore :"
        '
        'Cbo_GSTINField
        '
        Me.Cbo_GSTINField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_GSTINField.FormattingEnabled = True
        Me.Cbo_GSTINField.Location = New System.Drawing.Point(115, 26)
        Me.Cbo_GSTINField.Name = "Cbo_GSTINField"
        Me.Cbo_GSTINField.Size = New System.Drawing.Size(184, 21)
        Me.Cbo_GSTINField.TabIndex = 19
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(25, 26)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(73, 13)
        Me.Label31.TabIndex = 18
        Me.Label31.Text = "Select Fields :"
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(69, 155)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(60, 23)
        Me.Btn_QuickTip.TabIndex = 52
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(250, 155)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 51
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(169, 155)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.Btn_OK.TabIndex = 50
        Me.Btn_OK.Text = "Ok"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_Help
        '
        Me.Btn_Help.Location = New System.Drawing.Point(4, 155)
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Size = New System.Drawing.Size(60, 23)
        Me.Btn_Help.TabIndex = 49
        Me.Btn_Help.Text = "Help"
        Me.Btn_Help.UseVisualStyleBackColor = True
        '
        'Chk_ExtractValidNos
        '
        Me.Chk_ExtractValidNos.AutoSize = True
        Me.Chk_ExtractValidNos.Location = New System.Drawing.Point(4, 133)
        Me.Chk_ExtractValidNos.Name = "Chk_ExtractValidNos"
        Me.Chk_ExtractValidNos.Size = New System.Drawing.Size(110, 17)
        Me.Chk_ExtractValidNos.TabIndex = 53
        Me.Chk_ExtractValidNos.Text = "Extract Valid Nos."
        Me.Chk_ExtractValidNos.UseVisualStyleBackColor = True
        '
        'Frm_ValidateMobileNos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(329, 181)
        Me.Controls.Add(Me.Chk_ExtractValidNos)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_ValidateMobileNos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Validate Mobile No."
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Cbo_GSTINField As System.Windows.Forms.ComboBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Chk_Ignore91 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_IgnorePlus91 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_IgnoreZero As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_ExtractValidNos As System.Windows.Forms.CheckBox
End Class
