<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_ComputeAndCompareWithOperators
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
        Me.cboFirstField = New System.Windows.Forms.ComboBox()
        Me.cboOperator = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboSecondField = New System.Windows.Forms.ComboBox()
        Me.txtSecondValue = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboCompareOperator = New System.Windows.Forms.ComboBox()
        Me.cboCompareField = New System.Windows.Forms.ComboBox()
        Me.txtCompareValue = New System.Windows.Forms.TextBox()
        Me.rbExceptions = New System.Windows.Forms.RadioButton()
        Me.rbAllRecords = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtCondition = New System.Windows.Forms.TextBox()
        Me.CmdFX = New System.Windows.Forms.Button()
        Me.buttonOk = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Compute"
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(100, 20)
        Me.Label1.AutoSize = False
        '
        'cboFirstField
        '
        Me.cboFirstField.Name = "cboFirstField"
        Me.cboFirstField.Location = New System.Drawing.Point(120, 12)
        Me.cboFirstField.Size = New System.Drawing.Size(200, 21)
        Me.cboFirstField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'cboOperator
        '
        Me.cboOperator.Name = "cboOperator"
        Me.cboOperator.Location = New System.Drawing.Point(328, 12)
        Me.cboOperator.Size = New System.Drawing.Size(50, 21)
        Me.cboOperator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "with"
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Size = New System.Drawing.Size(100, 20)
        Me.Label2.AutoSize = False
        '
        'cboSecondField
        '
        Me.cboSecondField.Name = "cboSecondField"
        Me.cboSecondField.Location = New System.Drawing.Point(120, 42)
        Me.cboSecondField.Size = New System.Drawing.Size(200, 21)
        Me.cboSecondField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'txtSecondValue
        '
        Me.txtSecondValue.Name = "txtSecondValue"
        Me.txtSecondValue.Text = ""
        Me.txtSecondValue.Location = New System.Drawing.Point(328, 42)
        Me.txtSecondValue.Size = New System.Drawing.Size(190, 20)
        '
        'Label3
        '
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Compare with"
        Me.Label3.Location = New System.Drawing.Point(12, 78)
        Me.Label3.Size = New System.Drawing.Size(100, 20)
        Me.Label3.AutoSize = False
        '
        'cboCompareOperator
        '
        Me.cboCompareOperator.Name = "cboCompareOperator"
        Me.cboCompareOperator.Location = New System.Drawing.Point(120, 75)
        Me.cboCompareOperator.Size = New System.Drawing.Size(50, 21)
        Me.cboCompareOperator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'cboCompareField
        '
        Me.cboCompareField.Name = "cboCompareField"
        Me.cboCompareField.Location = New System.Drawing.Point(178, 75)
        Me.cboCompareField.Size = New System.Drawing.Size(142, 21)
        Me.cboCompareField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'txtCompareValue
        '
        Me.txtCompareValue.Name = "txtCompareValue"
        Me.txtCompareValue.Text = ""
        Me.txtCompareValue.Location = New System.Drawing.Point(328, 75)
        Me.txtCompareValue.Size = New System.Drawing.Size(190, 20)
        '
        'rbExceptions
        '
        Me.rbExceptions.Name = "rbExceptions"
        Me.rbExceptions.Text = "Exceptions only (Not Matched)"
        Me.rbExceptions.Location = New System.Drawing.Point(120, 108)
        Me.rbExceptions.Size = New System.Drawing.Size(200, 20)
        '
        'rbAllRecords
        '
        Me.rbAllRecords.Name = "rbAllRecords"
        Me.rbAllRecords.Text = "All records"
        Me.rbAllRecords.Location = New System.Drawing.Point(328, 108)
        Me.rbAllRecords.Size = New System.Drawing.Size(150, 20)
        '
        'Label7
        '
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Condition"
        Me.Label7.Location = New System.Drawing.Point(12, 140)
        Me.Label7.Size = New System.Drawing.Size(200, 18)
        Me.Label7.AutoSize = False
        '
        'txtCondition
        '
        Me.txtCondition.Name = "txtCondition"
        Me.txtCondition.Text = ""
        Me.txtCondition.Location = New System.Drawing.Point(12, 160)
        Me.txtCondition.Size = New System.Drawing.Size(458, 120)
        Me.txtCondition.Multiline = True
        '
        'CmdFX
        '
        Me.CmdFX.Name = "CmdFX"
        Me.CmdFX.Text = "FX"
        Me.CmdFX.Location = New System.Drawing.Point(478, 160)
        Me.CmdFX.Size = New System.Drawing.Size(40, 24)
        '
        'buttonOk
        '
        Me.buttonOk.Name = "buttonOk"
        Me.buttonOk.Text = "OK"
        Me.buttonOk.Location = New System.Drawing.Point(340, 322)
        Me.buttonOk.Size = New System.Drawing.Size(85, 26)
        '
        'buttonCancel
        '
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Text = "Cancel"
        Me.buttonCancel.Location = New System.Drawing.Point(433, 322)
        Me.buttonCancel.Size = New System.Drawing.Size(85, 26)
        '
        'Frm_ComputeAndCompareWithOperators
        '
        Me.ClientSize = New System.Drawing.Size(540, 360)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboFirstField)
        Me.Controls.Add(Me.cboOperator)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboSecondField)
        Me.Controls.Add(Me.txtSecondValue)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboCompareOperator)
        Me.Controls.Add(Me.cboCompareField)
        Me.Controls.Add(Me.txtCompareValue)
        Me.Controls.Add(Me.rbExceptions)
        Me.Controls.Add(Me.rbAllRecords)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtCondition)
        Me.Controls.Add(Me.CmdFX)
        Me.Controls.Add(Me.buttonOk)
        Me.Controls.Add(Me.buttonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.CancelButton = Me.buttonCancel
        Me.Name = "Frm_ComputeAndCompareWithOperators"
        Me.Text = "Compute & Validate"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboFirstField As System.Windows.Forms.ComboBox
    Friend WithEvents cboOperator As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboSecondField As System.Windows.Forms.ComboBox
    Friend WithEvents txtSecondValue As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboCompareOperator As System.Windows.Forms.ComboBox
    Friend WithEvents cboCompareField As System.Windows.Forms.ComboBox
    Friend WithEvents txtCompareValue As System.Windows.Forms.TextBox
    Friend WithEvents rbExceptions As System.Windows.Forms.RadioButton
    Friend WithEvents rbAllRecords As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCondition As System.Windows.Forms.TextBox
    Friend WithEvents CmdFX As System.Windows.Forms.Button
    Friend WithEvents buttonOk As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
End Class
