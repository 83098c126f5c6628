<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_Highlight_Inconsistent_Formula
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
        Me.chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chkl_Columns = New System.Windows.Forms.CheckedListBox()
        Me.Btn_SelectColor = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.Panel()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Select column(s)"
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Size = New System.Drawing.Size(150, 18)
        Me.Label1.AutoSize = False
        '
        'chk_SelectAll
        '
        Me.chk_SelectAll.Name = "chk_SelectAll"
        Me.chk_SelectAll.Text = "Select All"
        Me.chk_SelectAll.Location = New System.Drawing.Point(240, 10)
        Me.chk_SelectAll.Size = New System.Drawing.Size(100, 20)
        '
        'Chkl_Columns
        '
        Me.Chkl_Columns.Name = "Chkl_Columns"
        Me.Chkl_Columns.Location = New System.Drawing.Point(12, 34)
        Me.Chkl_Columns.Size = New System.Drawing.Size(330, 244)
        Me.Chkl_Columns.CheckOnClick = True
        '
        'Btn_SelectColor
        '
        Me.Btn_SelectColor.Name = "Btn_SelectColor"
        Me.Btn_SelectColor.Text = "Highlight Colour..."
        Me.Btn_SelectColor.Location = New System.Drawing.Point(12, 290)
        Me.Btn_SelectColor.Size = New System.Drawing.Size(130, 26)
        '
        'PictureBox1
        '
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Location = New System.Drawing.Point(150, 292)
        Me.PictureBox1.Size = New System.Drawing.Size(40, 22)
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'Btn_OK
        '
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.Location = New System.Drawing.Point(164, 342)
        Me.Btn_OK.Size = New System.Drawing.Size(85, 26)
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.Location = New System.Drawing.Point(257, 342)
        Me.Btn_Cancel.Size = New System.Drawing.Size(85, 26)
        '
        'Frm_Highlight_Inconsistent_Formula
        '
        Me.ClientSize = New System.Drawing.Size(360, 380)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chk_SelectAll)
        Me.Controls.Add(Me.Chkl_Columns)
        Me.Controls.Add(Me.Btn_SelectColor)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.CancelButton = Me.Btn_Cancel
        Me.Name = "Frm_Highlight_Inconsistent_Formula"
        Me.Text = "Highlight Inconsistent Formula"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chk_SelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chkl_Columns As System.Windows.Forms.CheckedListBox
    Friend WithEvents Btn_SelectColor As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.Panel
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
End Class
