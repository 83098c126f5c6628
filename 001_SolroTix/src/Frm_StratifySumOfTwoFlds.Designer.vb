<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_StratifySumOfTwoFlds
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_StratifySumOfTwoFlds))
        Me.GrpBoxNumericStratDummyContent = New System.Windows.Forms.GroupBox()
        Me.cboFieldToTotal = New System.Windows.Forms.ComboBox()
        Me.cboFieldToStratify = New System.Windows.Forms.ComboBox()
        Me.lblFieldtoTotal = New System.Windows.Forms.Label()
        Me.lblFieldtoStratify = New System.Windows.Forms.Label()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.buttonOk = New System.Windows.Forms.Button()
        Me.GrpBoxNumericStratDummyContent.SuspendLayout()
        Me.SuspendLayout()
        '
        'GrpBoxNumericStratDummyContent
        '
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.cboFieldToTotal)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.cboFieldToStratify)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.lblFieldtoTotal)
        Me.GrpBoxNumericStratDummyContent.Controls.Add(Me.lblFieldtoStratify)
        Me.GrpBoxNumericStratDummyContent.Location = New System.Drawing.Point(5, 12)
        Me.GrpBoxNumericStratDummyContent.Name = "GrpBoxNumericStratDummyContent"
        Me.GrpBoxNumericStratDummyContent.Size = New System.Drawing.Size(309, 102)
        Me.GrpBoxNumericStratDummyContent.TabIndex = 1
        Me.GrpBoxNumericStratDummyContent.TabStop = False
        '
        'cboFieldToTotal
        '
        Me.cboFieldToTotal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFieldToTotal.FormattingEnabled = True
        Me.cboFieldToTotal.Location = New System.Drawing.Point(97, 62)
        Me.cboFieldToTotal.Name = "cboFieldToTotal"
        Me.cboFieldToTotal.Size = New System.Drawing.Size(204, 21)
        Me.cboFieldToTotal.TabIndex = 1
        '
        'cboFieldToStratify
        '
        Me.cboFieldToStratify.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFieldToStratify.FormattingEnabled = True
        Me.cboFieldToStratify.Location = New System.Drawing.Point(97, 16)
        Me.cboFieldToStratify.Name = "cboFieldToStratify"
        Me.cboFieldToStratify.Size = New System.Drawing.Size(204, 21)
        Me.cboFieldToStratify.TabIndex = 5
        '
        'lblFieldtoTotal
        '
        Me.lblFieldtoTotal.AutoSize = True
        Me.lblFieldtoTotal.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFieldtoTotal.Location = New System.Drawing.Point(14, 64)
        Me.lblFieldtoTotal.Name = "lblFieldtoTotal"
        Me.lblFieldtoTotal.Size = New System.Drawing.Size(75, 13)
        Me.lblFieldtoTotal.TabIndex = 1
        Me.lblFieldtoTotal.Text = "Second Field :"
        '
        'lblFieldtoStratify
        '
        Me.lblFieldtoStratify.AutoSize = True
        Me.lblFieldtoStratify.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblFieldtoStratify.Location = New System.Drawing.Point(32, 19)
        Me.lblFieldtoStratify.Name = "lblFieldtoStratify"
        Me.lblFieldtoStratify.Size = New System.Drawing.Size(57, 13)
        Me.lblFieldtoStratify.TabIndex = 0
        Me.lblFieldtoStratify.Text = "First Field :"
        '
        'buttonCancel
        '
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(244, 120)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(70, 23)
        Me.buttonCancel.TabIndex = 12
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'buttonOk
        '
        Me.buttonOk.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOk.Location = New System.Drawing.Point(167, 120)
        Me.buttonOk.Name = "buttonOk"
        Me.buttonOk.Size = New System.Drawing.Size(70, 23)
        Me.buttonOk.TabIndex = 11
        Me.buttonOk.Text = "OK"
        Me.buttonOk.UseVisualStyleBackColor = True
        '
        'Frm_StratifySumOfTwoFlds
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(319, 146)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.buttonOk)
        Me.Controls.Add(Me.GrpBoxNumericStratDummyContent)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_StratifySumOfTwoFlds"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stratify - Sum Of Two Fields"
        Me.GrpBoxNumericStratDummyContent.ResumeLayout(False)
        Me.GrpBoxNumericStratDummyContent.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GrpBoxNumericStratDummyContent As System.Windows.Forms.GroupBox
    Friend WithEvents cboFieldToTotal As System.Windows.Forms.ComboBox
    Friend WithEvents cboFieldToStratify As System.Windows.Forms.ComboBox
    Friend WithEvents lblFieldtoTotal As System.Windows.Forms.Label
    Friend WithEvents lblFieldtoStratify As System.Windows.Forms.Label
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents buttonOk As System.Windows.Forms.Button

End Class
