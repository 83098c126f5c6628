<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_LimitScrolling
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    'The layout is written in code (no .resx): every control is created and placed here.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtRange = New System.Windows.Forms.TextBox()
        Me.Btn_UsedRange = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Scroll area"
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(80, 20)
        Me.Label1.AutoSize = False
        '
        'txtRange
        '
        Me.txtRange.Name = "txtRange"
        Me.txtRange.Text = ""
        Me.txtRange.Location = New System.Drawing.Point(95, 12)
        Me.txtRange.Size = New System.Drawing.Size(150, 20)
        '
        'Btn_UsedRange
        '
        Me.Btn_UsedRange.Name = "Btn_UsedRange"
        Me.Btn_UsedRange.Text = "Used Range"
        Me.Btn_UsedRange.Location = New System.Drawing.Point(253, 10)
        Me.Btn_UsedRange.Size = New System.Drawing.Size(90, 24)
        '
        'Btn_OK
        '
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.Location = New System.Drawing.Point(164, 92)
        Me.Btn_OK.Size = New System.Drawing.Size(85, 26)
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.Location = New System.Drawing.Point(257, 92)
        Me.Btn_Cancel.Size = New System.Drawing.Size(85, 26)
        '
        'Frm_LimitScrolling
        '
        Me.ClientSize = New System.Drawing.Size(360, 130)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtRange)
        Me.Controls.Add(Me.Btn_UsedRange)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.AcceptButton = Me.Btn_OK
        Me.CancelButton = Me.Btn_Cancel
        Me.Name = "Frm_LimitScrolling"
        Me.Text = "Scroll - Apply Limit"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtRange As System.Windows.Forms.TextBox
    Friend WithEvents Btn_UsedRange As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
End Class
