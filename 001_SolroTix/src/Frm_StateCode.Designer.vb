<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_StateCode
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
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chkl_StateCodes = New System.Windows.Forms.CheckedListBox()
        Me.Btn_Ok = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.Location = New System.Drawing.Point(12, 10)
        Me.Chk_SelectAll.Size = New System.Drawing.Size(120, 20)
        '
        'Chkl_StateCodes
        '
        Me.Chkl_StateCodes.Name = "Chkl_StateCodes"
        Me.Chkl_StateCodes.Location = New System.Drawing.Point(12, 34)
        Me.Chkl_StateCodes.Size = New System.Drawing.Size(276, 319)
        Me.Chkl_StateCodes.CheckOnClick = True
        '
        'Btn_Ok
        '
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Text = "OK"
        Me.Btn_Ok.Location = New System.Drawing.Point(110, 362)
        Me.Btn_Ok.Size = New System.Drawing.Size(85, 26)
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.Location = New System.Drawing.Point(203, 362)
        Me.Btn_Cancel.Size = New System.Drawing.Size(85, 26)
        '
        'Frm_StateCode
        '
        Me.ClientSize = New System.Drawing.Size(300, 400)
        Me.Controls.Add(Me.Chk_SelectAll)
        Me.Controls.Add(Me.Chkl_StateCodes)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.CancelButton = Me.Btn_Cancel
        Me.Name = "Frm_StateCode"
        Me.Text = "Select State Code"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chkl_StateCodes As System.Windows.Forms.CheckedListBox
    Friend WithEvents Btn_Ok As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
End Class
