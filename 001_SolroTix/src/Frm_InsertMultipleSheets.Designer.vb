<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_InsertMultipleSheets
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
        Me.rbEntireSheet = New System.Windows.Forms.RadioButton()
        Me.rbSelectedRange = New System.Windows.Forms.RadioButton()
        Me.txtRange = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudCopies = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSheetName = New System.Windows.Forms.TextBox()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        CType(Me.nudCopies, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'rbEntireSheet
        '
        Me.rbEntireSheet.Name = "rbEntireSheet"
        Me.rbEntireSheet.Text = "Entire worksheet"
        Me.rbEntireSheet.Location = New System.Drawing.Point(12, 12)
        Me.rbEntireSheet.Size = New System.Drawing.Size(160, 20)
        '
        'rbSelectedRange
        '
        Me.rbSelectedRange.Name = "rbSelectedRange"
        Me.rbSelectedRange.Text = "Selected range"
        Me.rbSelectedRange.Location = New System.Drawing.Point(12, 40)
        Me.rbSelectedRange.Size = New System.Drawing.Size(120, 20)
        '
        'txtRange
        '
        Me.txtRange.Name = "txtRange"
        Me.txtRange.Text = ""
        Me.txtRange.Location = New System.Drawing.Point(140, 39)
        Me.txtRange.Size = New System.Drawing.Size(220, 20)
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Number of copies"
        Me.Label1.Location = New System.Drawing.Point(12, 75)
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.AutoSize = False
        '
        'nudCopies
        '
        Me.nudCopies.Name = "nudCopies"
        Me.nudCopies.Location = New System.Drawing.Point(140, 72)
        Me.nudCopies.Size = New System.Drawing.Size(80, 20)
        Me.nudCopies.Minimum = 1
        Me.nudCopies.Maximum = 100
        Me.nudCopies.Value = 1
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Name of new sheets"
        Me.Label2.Location = New System.Drawing.Point(12, 108)
        Me.Label2.Size = New System.Drawing.Size(120, 20)
        Me.Label2.AutoSize = False
        '
        'txtSheetName
        '
        Me.txtSheetName.Name = "txtSheetName"
        Me.txtSheetName.Text = ""
        Me.txtSheetName.Location = New System.Drawing.Point(140, 105)
        Me.txtSheetName.Size = New System.Drawing.Size(220, 20)
        '
        'Btn_OK
        '
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.Location = New System.Drawing.Point(182, 192)
        Me.Btn_OK.Size = New System.Drawing.Size(85, 26)
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.Location = New System.Drawing.Point(275, 192)
        Me.Btn_Cancel.Size = New System.Drawing.Size(85, 26)
        '
        'Frm_InsertMultipleSheets
        '
        Me.ClientSize = New System.Drawing.Size(380, 230)
        Me.Controls.Add(Me.rbEntireSheet)
        Me.Controls.Add(Me.rbSelectedRange)
        Me.Controls.Add(Me.txtRange)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nudCopies)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtSheetName)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.AcceptButton = Me.Btn_OK
        Me.CancelButton = Me.Btn_Cancel
        Me.Name = "Frm_InsertMultipleSheets"
        Me.Text = "Insert Multiple Copies"
        CType(Me.nudCopies, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents rbEntireSheet As System.Windows.Forms.RadioButton
    Friend WithEvents rbSelectedRange As System.Windows.Forms.RadioButton
    Friend WithEvents txtRange As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudCopies As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSheetName As System.Windows.Forms.TextBox
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
End Class
