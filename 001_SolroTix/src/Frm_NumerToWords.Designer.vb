<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_NumerToWords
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbNumberToWords = New System.Windows.Forms.RadioButton()
        Me.rbWordsToNumber = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbRupees = New System.Windows.Forms.RadioButton()
        Me.rbDollars = New System.Windows.Forms.RadioButton()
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
        'Chkl_Columns
        '
        Me.Chkl_Columns.Name = "Chkl_Columns"
        Me.Chkl_Columns.Location = New System.Drawing.Point(12, 34)
        Me.Chkl_Columns.Size = New System.Drawing.Size(330, 244)
        Me.Chkl_Columns.CheckOnClick = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Text = "Convert"
        Me.GroupBox1.Location = New System.Drawing.Point(12, 286)
        Me.GroupBox1.Size = New System.Drawing.Size(160, 80)
        '
        'rbNumberToWords
        '
        Me.rbNumberToWords.Name = "rbNumberToWords"
        Me.rbNumberToWords.Text = "Number to Words"
        Me.rbNumberToWords.Location = New System.Drawing.Point(10, 20)
        Me.rbNumberToWords.Size = New System.Drawing.Size(140, 20)
        Me.GroupBox1.Controls.Add(Me.rbNumberToWords)
        '
        'rbWordsToNumber
        '
        Me.rbWordsToNumber.Name = "rbWordsToNumber"
        Me.rbWordsToNumber.Text = "Words to Number"
        Me.rbWordsToNumber.Location = New System.Drawing.Point(10, 46)
        Me.rbWordsToNumber.Size = New System.Drawing.Size(140, 20)
        Me.GroupBox1.Controls.Add(Me.rbWordsToNumber)
        '
        'GroupBox2
        '
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Text = "Currency"
        Me.GroupBox2.Location = New System.Drawing.Point(182, 286)
        Me.GroupBox2.Size = New System.Drawing.Size(160, 80)
        '
        'rbRupees
        '
        Me.rbRupees.Name = "rbRupees"
        Me.rbRupees.Text = "Rupees"
        Me.rbRupees.Location = New System.Drawing.Point(10, 20)
        Me.rbRupees.Size = New System.Drawing.Size(140, 20)
        Me.GroupBox2.Controls.Add(Me.rbRupees)
        '
        'rbDollars
        '
        Me.rbDollars.Name = "rbDollars"
        Me.rbDollars.Text = "Dollars"
        Me.rbDollars.Location = New System.Drawing.Point(10, 46)
        Me.rbDollars.Size = New System.Drawing.Size(140, 20)
        Me.GroupBox2.Controls.Add(Me.rbDollars)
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
        'Frm_NumerToWords
        '
        Me.ClientSize = New System.Drawing.Size(360, 420)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Chkl_Columns)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.CancelButton = Me.Btn_Cancel
        Me.Name = "Frm_NumerToWords"
        Me.Text = "Number To Words"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Chkl_Columns As System.Windows.Forms.CheckedListBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbNumberToWords As System.Windows.Forms.RadioButton
    Friend WithEvents rbWordsToNumber As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbRupees As System.Windows.Forms.RadioButton
    Friend WithEvents rbDollars As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
End Class
