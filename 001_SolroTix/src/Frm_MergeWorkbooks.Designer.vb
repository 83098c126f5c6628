<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_MergeWorkbooks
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
        Me.lstWorkbooks = New System.Windows.Forms.ListBox()
        Me.Btn_Add = New System.Windows.Forms.Button()
        Me.Btn_Remove = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Rb_NewWorkbook = New System.Windows.Forms.RadioButton()
        Me.Rb_ExistingWorkbook = New System.Windows.Forms.RadioButton()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Workbooks to merge"
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Size = New System.Drawing.Size(200, 18)
        Me.Label1.AutoSize = False
        '
        'lstWorkbooks
        '
        Me.lstWorkbooks.Name = "lstWorkbooks"
        Me.lstWorkbooks.Location = New System.Drawing.Point(12, 34)
        Me.lstWorkbooks.Size = New System.Drawing.Size(340, 214)
        '
        'Btn_Add
        '
        Me.Btn_Add.Name = "Btn_Add"
        Me.Btn_Add.Text = "Add..."
        Me.Btn_Add.Location = New System.Drawing.Point(362, 34)
        Me.Btn_Add.Size = New System.Drawing.Size(86, 24)
        '
        'Btn_Remove
        '
        Me.Btn_Remove.Name = "Btn_Remove"
        Me.Btn_Remove.Text = "Remove"
        Me.Btn_Remove.Location = New System.Drawing.Point(362, 64)
        Me.Btn_Remove.Size = New System.Drawing.Size(86, 24)
        '
        'GroupBox1
        '
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Text = "Merge into"
        Me.GroupBox1.Location = New System.Drawing.Point(12, 256)
        Me.GroupBox1.Size = New System.Drawing.Size(340, 56)
        '
        'Rb_NewWorkbook
        '
        Me.Rb_NewWorkbook.Name = "Rb_NewWorkbook"
        Me.Rb_NewWorkbook.Text = "New workbook"
        Me.Rb_NewWorkbook.Location = New System.Drawing.Point(10, 22)
        Me.Rb_NewWorkbook.Size = New System.Drawing.Size(140, 20)
        Me.GroupBox1.Controls.Add(Me.Rb_NewWorkbook)
        '
        'Rb_ExistingWorkbook
        '
        Me.Rb_ExistingWorkbook.Name = "Rb_ExistingWorkbook"
        Me.Rb_ExistingWorkbook.Text = "Active workbook"
        Me.Rb_ExistingWorkbook.Location = New System.Drawing.Point(160, 22)
        Me.Rb_ExistingWorkbook.Size = New System.Drawing.Size(160, 20)
        Me.GroupBox1.Controls.Add(Me.Rb_ExistingWorkbook)
        '
        'Btn_OK
        '
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.Location = New System.Drawing.Point(270, 322)
        Me.Btn_OK.Size = New System.Drawing.Size(85, 26)
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.Location = New System.Drawing.Point(363, 322)
        Me.Btn_Cancel.Size = New System.Drawing.Size(85, 26)
        '
        'Frm_MergeWorkbooks
        '
        Me.ClientSize = New System.Drawing.Size(460, 360)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstWorkbooks)
        Me.Controls.Add(Me.Btn_Add)
        Me.Controls.Add(Me.Btn_Remove)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.CancelButton = Me.Btn_Cancel
        Me.Name = "Frm_MergeWorkbooks"
        Me.Text = "Merge Workbooks"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstWorkbooks As System.Windows.Forms.ListBox
    Friend WithEvents Btn_Add As System.Windows.Forms.Button
    Friend WithEvents Btn_Remove As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb_NewWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_ExistingWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
End Class
