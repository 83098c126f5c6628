<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_ViewAllAttachments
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
        Me.lstAttachments = New System.Windows.Forms.ListBox()
        Me.Btn_Remove = New System.Windows.Forms.Button()
        Me.Btn_Close = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lstAttachments
        '
        Me.lstAttachments.Name = "lstAttachments"
        Me.lstAttachments.Location = New System.Drawing.Point(12, 12)
        Me.lstAttachments.Size = New System.Drawing.Size(396, 232)
        '
        'Btn_Remove
        '
        Me.Btn_Remove.Name = "Btn_Remove"
        Me.Btn_Remove.Text = "Remove"
        Me.Btn_Remove.Location = New System.Drawing.Point(230, 262)
        Me.Btn_Remove.Size = New System.Drawing.Size(85, 26)
        '
        'Btn_Close
        '
        Me.Btn_Close.Name = "Btn_Close"
        Me.Btn_Close.Text = "Close"
        Me.Btn_Close.Location = New System.Drawing.Point(323, 262)
        Me.Btn_Close.Size = New System.Drawing.Size(85, 26)
        '
        'Frm_ViewAllAttachments
        '
        Me.ClientSize = New System.Drawing.Size(420, 300)
        Me.Controls.Add(Me.lstAttachments)
        Me.Controls.Add(Me.Btn_Remove)
        Me.Controls.Add(Me.Btn_Close)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.CancelButton = Me.Btn_Close
        Me.Name = "Frm_ViewAllAttachments"
        Me.Text = "Attachments"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lstAttachments As System.Windows.Forms.ListBox
    Friend WithEvents Btn_Remove As System.Windows.Forms.Button
    Friend WithEvents Btn_Close As System.Windows.Forms.Button
End Class
