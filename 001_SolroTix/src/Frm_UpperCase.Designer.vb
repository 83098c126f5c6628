<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_UpperCase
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
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chk_SelectFlds = New System.Windows.Forms.CheckedListBox()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Select character column(s)"
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Size = New System.Drawing.Size(200, 18)
        Me.Label1.AutoSize = False
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.Location = New System.Drawing.Point(240, 10)
        Me.Chk_SelectAll.Size = New System.Drawing.Size(100, 20)
        '
        'Chk_SelectFlds
        '
        Me.Chk_SelectFlds.Name = "Chk_SelectFlds"
        Me.Chk_SelectFlds.Location = New System.Drawing.Point(12, 34)
        Me.Chk_SelectFlds.Size = New System.Drawing.Size(330, 289)
        Me.Chk_SelectFlds.CheckOnClick = True
        '
        'buttonOK
        '
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Text = "OK"
        Me.buttonOK.Location = New System.Drawing.Point(164, 342)
        Me.buttonOK.Size = New System.Drawing.Size(85, 26)
        '
        'buttonCancel
        '
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Text = "Cancel"
        Me.buttonCancel.Location = New System.Drawing.Point(257, 342)
        Me.buttonCancel.Size = New System.Drawing.Size(85, 26)
        '
        'Frm_UpperCase
        '
        Me.ClientSize = New System.Drawing.Size(360, 380)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Chk_SelectAll)
        Me.Controls.Add(Me.Chk_SelectFlds)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.CancelButton = Me.buttonCancel
        Me.Name = "Frm_UpperCase"
        Me.Text = "Upper Case"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_SelectFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents buttonOK As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
End Class
