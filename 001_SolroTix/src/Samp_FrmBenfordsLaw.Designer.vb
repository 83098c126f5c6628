<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Samp_FrmBenfordsLaw
    Inherits System.Windows.Forms.Form

    ' The designer part of the sampling variant of FrmBenfordsLaw: the controls its code uses
    ' (the others are declared in Samp_FrmBenfordsLaw.vb), laid out like the Benford's Law
    ' dialog.
    Friend WithEvents btnGenerate As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Label6 = New System.Windows.Forms.Label() With {.Name = "Label6", .Text = "Fields :", .Location = New System.Drawing.Point(15, 15), .AutoSize = True}
        Me.Rb_SingleFld = New System.Windows.Forms.RadioButton() With {.Name = "Rb_SingleFld", .Text = "Single Field", .Location = New System.Drawing.Point(110, 12), .AutoSize = True, .Checked = True}
        Me.Rb_Sum2Flds = New System.Windows.Forms.RadioButton() With {.Name = "Rb_Sum2Flds", .Text = "Sum of Two Fields", .Location = New System.Drawing.Point(230, 12), .AutoSize = True}
        Me.Label2 = New System.Windows.Forms.Label() With {.Name = "Label2", .Text = "Select Numeric Field :", .Location = New System.Drawing.Point(15, 48), .AutoSize = True}
        Me.cboSelectNumericField = New System.Windows.Forms.ComboBox() With {.Name = "cboSelectNumericField", .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .Location = New System.Drawing.Point(160, 45), .Size = New System.Drawing.Size(200, 21)}
        Me.Label1 = New System.Windows.Forms.Label() With {.Name = "Label1", .Text = "Select Secondary Field :", .Location = New System.Drawing.Point(15, 80), .AutoSize = True, .Visible = False}
        Me.Cbo_SecondaryFld = New System.Windows.Forms.ComboBox() With {.Name = "Cbo_SecondaryFld", .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .Location = New System.Drawing.Point(160, 77), .Size = New System.Drawing.Size(200, 21), .Visible = False}
        Me.Label4 = New System.Windows.Forms.Label() With {.Name = "Label4", .Text = "Digit Test :", .Location = New System.Drawing.Point(15, 15), .AutoSize = True}
        Me.Chk_FirstDigit = New System.Windows.Forms.RadioButton() With {.Name = "Chk_FirstDigit", .Text = "First Digit", .Location = New System.Drawing.Point(110, 12), .AutoSize = True, .Checked = True}
        Me.Chk_SecondDigit = New System.Windows.Forms.RadioButton() With {.Name = "Chk_SecondDigit", .Text = "Second Digit", .Location = New System.Drawing.Point(110, 37), .AutoSize = True}
        Me.Chk_ThirdDigit = New System.Windows.Forms.RadioButton() With {.Name = "Chk_ThirdDigit", .Text = "Third Digit", .Location = New System.Drawing.Point(110, 62), .AutoSize = True}
        Me.Chk_FourthDigit = New System.Windows.Forms.RadioButton() With {.Name = "Chk_FourthDigit", .Text = "Fourth Digit", .Location = New System.Drawing.Point(240, 12), .AutoSize = True}
        Me.Chk_FirstTwoDigits = New System.Windows.Forms.RadioButton() With {.Name = "Chk_FirstTwoDigits", .Text = "First Two Digits", .Location = New System.Drawing.Point(240, 37), .AutoSize = True}
        Me.Chk_FirstThreeDigits = New System.Windows.Forms.RadioButton() With {.Name = "Chk_FirstThreeDigits", .Text = "First Three Digits", .Location = New System.Drawing.Point(240, 62), .AutoSize = True}
        Me.Btn_QuickTip = New System.Windows.Forms.Button() With {.Name = "Btn_QuickTip", .Text = "Quick Tip", .Location = New System.Drawing.Point(15, 200), .Size = New System.Drawing.Size(75, 25)}
        Me.btnHelp = New System.Windows.Forms.Button() With {.Name = "btnHelp", .Text = "Help", .Location = New System.Drawing.Point(125, 200), .Size = New System.Drawing.Size(75, 25)}
        Me.btnGenerate = New System.Windows.Forms.Button() With {.Name = "btnGenerate", .Text = "OK", .Location = New System.Drawing.Point(205, 200), .Size = New System.Drawing.Size(75, 25)}
        Me.btnCancel = New System.Windows.Forms.Button() With {.Name = "btnCancel", .Text = "Cancel", .Location = New System.Drawing.Point(285, 200), .Size = New System.Drawing.Size(75, 25)}
        ' Each set of radio buttons sits in its own panel, so a field choice and a digit choice
        ' are made independently.
        Dim FieldPanel As New System.Windows.Forms.Panel() With {.Location = New System.Drawing.Point(0, 0), .Size = New System.Drawing.Size(380, 40)}
        FieldPanel.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label6, Me.Rb_SingleFld, Me.Rb_Sum2Flds})
        Dim DigitPanel As New System.Windows.Forms.Panel() With {.Location = New System.Drawing.Point(0, 100), .Size = New System.Drawing.Size(380, 90)}
        DigitPanel.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label4, Me.Chk_FirstDigit, Me.Chk_SecondDigit, Me.Chk_ThirdDigit,
            Me.Chk_FourthDigit, Me.Chk_FirstTwoDigits, Me.Chk_FirstThreeDigits})
        Me.Controls.AddRange(New System.Windows.Forms.Control() {FieldPanel, Me.Label2, Me.cboSelectNumericField, Me.Label1, Me.Cbo_SecondaryFld,
            DigitPanel, Me.Btn_QuickTip, Me.btnHelp, Me.btnGenerate, Me.btnCancel})
        Me.AcceptButton = Me.btnGenerate
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(380, 240)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "Samp_FrmBenfordsLaw"
        Me.Text = "Sampling - Benford's Law"
    End Sub

End Class
