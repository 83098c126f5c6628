<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmSaveAs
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
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.Btn_Browse = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboFileType = New System.Windows.Forms.ComboBox()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "File name"
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(80, 20)
        Me.Label1.AutoSize = False
        '
        'txtFileName
        '
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Text = ""
        Me.txtFileName.Location = New System.Drawing.Point(95, 12)
        Me.txtFileName.Size = New System.Drawing.Size(230, 20)
        '
        'Btn_Browse
        '
        Me.Btn_Browse.Name = "Btn_Browse"
        Me.Btn_Browse.Text = "Browse..."
        Me.Btn_Browse.Location = New System.Drawing.Point(333, 10)
        Me.Btn_Browse.Size = New System.Drawing.Size(75, 24)
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Save as type"
        Me.Label2.Location = New System.Drawing.Point(12, 48)
        Me.Label2.Size = New System.Drawing.Size(80, 20)
        Me.Label2.AutoSize = False
        '
        'cboFileType
        '
        Me.cboFileType.Name = "cboFileType"
        Me.cboFileType.Location = New System.Drawing.Point(95, 45)
        Me.cboFileType.Size = New System.Drawing.Size(230, 21)
        Me.cboFileType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Btn_OK
        '
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.Location = New System.Drawing.Point(230, 112)
        Me.Btn_OK.Size = New System.Drawing.Size(85, 26)
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.Location = New System.Drawing.Point(323, 112)
        Me.Btn_Cancel.Size = New System.Drawing.Size(85, 26)
        '
        'FrmSaveAs
        '
        Me.ClientSize = New System.Drawing.Size(420, 150)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtFileName)
        Me.Controls.Add(Me.Btn_Browse)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboFileType)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.AcceptButton = Me.Btn_OK
        Me.CancelButton = Me.Btn_Cancel
        Me.Name = "FrmSaveAs"
        Me.Text = "Save As"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents Btn_Browse As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboFileType As System.Windows.Forms.ComboBox
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
End Class
