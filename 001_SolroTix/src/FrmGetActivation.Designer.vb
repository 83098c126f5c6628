<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmGetActivation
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
        Me.txtGetActSerialNo = New System.Windows.Forms.TextBox()
        Me.Btn_Request = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Activation Serial No."
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(130, 20)
        Me.Label1.AutoSize = False
        '
        'txtGetActSerialNo
        '
        Me.txtGetActSerialNo.Name = "txtGetActSerialNo"
        Me.txtGetActSerialNo.Text = ""
        Me.txtGetActSerialNo.Location = New System.Drawing.Point(145, 12)
        Me.txtGetActSerialNo.Size = New System.Drawing.Size(223, 20)
        '
        'Btn_Request
        '
        Me.Btn_Request.Name = "Btn_Request"
        Me.Btn_Request.Text = "Request Code"
        Me.Btn_Request.Location = New System.Drawing.Point(190, 100)
        Me.Btn_Request.Size = New System.Drawing.Size(85, 26)
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.Location = New System.Drawing.Point(283, 100)
        Me.Btn_Cancel.Size = New System.Drawing.Size(85, 26)
        '
        'FrmGetActivation
        '
        Me.ClientSize = New System.Drawing.Size(380, 140)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtGetActSerialNo)
        Me.Controls.Add(Me.Btn_Request)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.AcceptButton = Me.Btn_Request
        Me.CancelButton = Me.Btn_Cancel
        Me.Name = "FrmGetActivation"
        Me.Text = "Get Activation Code"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtGetActSerialNo As System.Windows.Forms.TextBox
    Friend WithEvents Btn_Request As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
End Class
