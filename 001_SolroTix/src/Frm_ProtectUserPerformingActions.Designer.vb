<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_ProtectUserPerformingActions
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
        Me.Chkl_Actions = New System.Windows.Forms.CheckedListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtConfirm = New System.Windows.Forms.TextBox()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Allow the users of the active sheet to:"
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Size = New System.Drawing.Size(330, 18)
        Me.Label1.AutoSize = False
        '
        'Chkl_Actions
        '
        Me.Chkl_Actions.Name = "Chkl_Actions"
        Me.Chkl_Actions.Location = New System.Drawing.Point(12, 34)
        Me.Chkl_Actions.Size = New System.Drawing.Size(330, 229)
        Me.Chkl_Actions.CheckOnClick = True
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Password"
        Me.Label2.Location = New System.Drawing.Point(12, 278)
        Me.Label2.Size = New System.Drawing.Size(100, 20)
        Me.Label2.AutoSize = False
        '
        'txtPassword
        '
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Text = ""
        Me.txtPassword.Location = New System.Drawing.Point(120, 275)
        Me.txtPassword.Size = New System.Drawing.Size(222, 20)
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'Label3
        '
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Confirm password"
        Me.Label3.Location = New System.Drawing.Point(12, 308)
        Me.Label3.Size = New System.Drawing.Size(100, 20)
        Me.Label3.AutoSize = False
        '
        'txtConfirm
        '
        Me.txtConfirm.Name = "txtConfirm"
        Me.txtConfirm.Text = ""
        Me.txtConfirm.Location = New System.Drawing.Point(120, 305)
        Me.txtConfirm.Size = New System.Drawing.Size(222, 20)
        Me.txtConfirm.UseSystemPasswordChar = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.Location = New System.Drawing.Point(164, 362)
        Me.Btn_OK.Size = New System.Drawing.Size(85, 26)
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.Location = New System.Drawing.Point(257, 362)
        Me.Btn_Cancel.Size = New System.Drawing.Size(85, 26)
        '
        'Frm_ProtectUserPerformingActions
        '
        Me.ClientSize = New System.Drawing.Size(360, 400)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Chkl_Actions)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtConfirm)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.AcceptButton = Me.Btn_OK
        Me.CancelButton = Me.Btn_Cancel
        Me.Name = "Frm_ProtectUserPerformingActions"
        Me.Text = "Protect User Actions"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Chkl_Actions As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtConfirm As System.Windows.Forms.TextBox
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
End Class
