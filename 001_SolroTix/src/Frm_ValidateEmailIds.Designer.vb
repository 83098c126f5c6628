<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_ValidateEmailIds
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
        Me.Chkl_Columns = New System.Windows.Forms.CheckedListBox()
        Me.chkVerifyDns = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbOneSheet = New System.Windows.Forms.RadioButton()
        Me.rbTwoSheets = New System.Windows.Forms.RadioButton()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Select column(s) to validate"
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Size = New System.Drawing.Size(250, 18)
        Me.Label1.AutoSize = False
        '
        'Chkl_Columns
        '
        Me.Chkl_Columns.Name = "Chkl_Columns"
        Me.Chkl_Columns.Location = New System.Drawing.Point(12, 34)
        Me.Chkl_Columns.Size = New System.Drawing.Size(330, 244)
        Me.Chkl_Columns.CheckOnClick = True
        '
        'chkVerifyDns
        '
        Me.chkVerifyDns.Name = "chkVerifyDns"
        Me.chkVerifyDns.Text = "Verify that the domain is registered (DNS)"
        Me.chkVerifyDns.Location = New System.Drawing.Point(12, 286)
        Me.chkVerifyDns.Size = New System.Drawing.Size(330, 20)
        Me.chkVerifyDns.Checked = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Text = "Extract to"
        Me.GroupBox1.Location = New System.Drawing.Point(12, 312)
        Me.GroupBox1.Size = New System.Drawing.Size(330, 56)
        '
        'rbOneSheet
        '
        Me.rbOneSheet.Name = "rbOneSheet"
        Me.rbOneSheet.Text = "One worksheet"
        Me.rbOneSheet.Location = New System.Drawing.Point(10, 22)
        Me.rbOneSheet.Size = New System.Drawing.Size(140, 20)
        Me.GroupBox1.Controls.Add(Me.rbOneSheet)
        '
        'rbTwoSheets
        '
        Me.rbTwoSheets.Name = "rbTwoSheets"
        Me.rbTwoSheets.Text = "Two worksheets (Valid / Invalid)"
        Me.rbTwoSheets.Location = New System.Drawing.Point(150, 22)
        Me.rbTwoSheets.Size = New System.Drawing.Size(175, 20)
        Me.GroupBox1.Controls.Add(Me.rbTwoSheets)
        '
        'Btn_OK
        '
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.Location = New System.Drawing.Point(164, 382)
        Me.Btn_OK.Size = New System.Drawing.Size(85, 26)
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.Location = New System.Drawing.Point(257, 382)
        Me.Btn_Cancel.Size = New System.Drawing.Size(85, 26)
        '
        'Frm_ValidateEmailIds
        '
        Me.ClientSize = New System.Drawing.Size(360, 420)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Chkl_Columns)
        Me.Controls.Add(Me.chkVerifyDns)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.CancelButton = Me.Btn_Cancel
        Me.Name = "Frm_ValidateEmailIds"
        Me.Text = "Validate Email Ids"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Chkl_Columns As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkVerifyDns As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbOneSheet As System.Windows.Forms.RadioButton
    Friend WithEvents rbTwoSheets As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
End Class
