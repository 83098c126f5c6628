<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmAging_TwoFld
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
        Me.cboFirstDate = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboSecondDate = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboAmountField = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtIncrementValue = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtMaxValue = New System.Windows.Forms.TextBox()
        Me.buttonFill = New System.Windows.Forms.Button()
        Me.dgIntervals = New System.Windows.Forms.DataGridView()
        Me.buttonClear = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtCondition = New System.Windows.Forms.TextBox()
        Me.CmdFX = New System.Windows.Forms.Button()
        Me.buttonOk = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "First Date Field"
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(130, 20)
        Me.Label1.AutoSize = False
        '
        'cboFirstDate
        '
        Me.cboFirstDate.Name = "cboFirstDate"
        Me.cboFirstDate.Location = New System.Drawing.Point(150, 12)
        Me.cboFirstDate.Size = New System.Drawing.Size(240, 21)
        Me.cboFirstDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Second Date Field"
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Size = New System.Drawing.Size(130, 20)
        Me.Label2.AutoSize = False
        '
        'cboSecondDate
        '
        Me.cboSecondDate.Name = "cboSecondDate"
        Me.cboSecondDate.Location = New System.Drawing.Point(150, 42)
        Me.cboSecondDate.Size = New System.Drawing.Size(240, 21)
        Me.cboSecondDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label3
        '
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Amount Field"
        Me.Label3.Location = New System.Drawing.Point(12, 75)
        Me.Label3.Size = New System.Drawing.Size(130, 20)
        Me.Label3.AutoSize = False
        '
        'cboAmountField
        '
        Me.cboAmountField.Name = "cboAmountField"
        Me.cboAmountField.Location = New System.Drawing.Point(150, 72)
        Me.cboAmountField.Size = New System.Drawing.Size(240, 21)
        Me.cboAmountField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label4
        '
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Days per stratum"
        Me.Label4.Location = New System.Drawing.Point(12, 108)
        Me.Label4.Size = New System.Drawing.Size(110, 20)
        Me.Label4.AutoSize = False
        '
        'txtIncrementValue
        '
        Me.txtIncrementValue.Name = "txtIncrementValue"
        Me.txtIncrementValue.Text = "30"
        Me.txtIncrementValue.Location = New System.Drawing.Point(125, 105)
        Me.txtIncrementValue.Size = New System.Drawing.Size(60, 20)
        '
        'Label5
        '
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Up to (days)"
        Me.Label5.Location = New System.Drawing.Point(195, 108)
        Me.Label5.Size = New System.Drawing.Size(80, 20)
        Me.Label5.AutoSize = False
        '
        'txtMaxValue
        '
        Me.txtMaxValue.Name = "txtMaxValue"
        Me.txtMaxValue.Text = "365"
        Me.txtMaxValue.Location = New System.Drawing.Point(280, 105)
        Me.txtMaxValue.Size = New System.Drawing.Size(60, 20)
        '
        'buttonFill
        '
        Me.buttonFill.Name = "buttonFill"
        Me.buttonFill.Text = "Fill"
        Me.buttonFill.Location = New System.Drawing.Point(425, 103)
        Me.buttonFill.Size = New System.Drawing.Size(90, 24)
        '
        'dgIntervals
        '
        Me.dgIntervals.Name = "dgIntervals"
        Me.dgIntervals.Location = New System.Drawing.Point(12, 138)
        Me.dgIntervals.Size = New System.Drawing.Size(400, 170)
        Me.dgIntervals.AllowUserToResizeRows = False
        Me.dgIntervals.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgIntervals.Columns.Add("Lower Bound (days)", "Lower Bound (days)")
        Me.dgIntervals.Columns.Add("Upper Bound (days)", "Upper Bound (days)")
        '
        'buttonClear
        '
        Me.buttonClear.Name = "buttonClear"
        Me.buttonClear.Text = "Clear"
        Me.buttonClear.Location = New System.Drawing.Point(425, 138)
        Me.buttonClear.Size = New System.Drawing.Size(90, 24)
        '
        'Label6
        '
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Group By"
        Me.Label6.Location = New System.Drawing.Point(12, 318)
        Me.Label6.Size = New System.Drawing.Size(200, 18)
        Me.Label6.AutoSize = False
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(12, 338)
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(240, 124)
        Me.lstGrpSelFlds.CheckOnClick = True
        '
        'Label7
        '
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Condition"
        Me.Label7.Location = New System.Drawing.Point(270, 318)
        Me.Label7.Size = New System.Drawing.Size(200, 18)
        Me.Label7.AutoSize = False
        '
        'txtCondition
        '
        Me.txtCondition.Name = "txtCondition"
        Me.txtCondition.Text = ""
        Me.txtCondition.Location = New System.Drawing.Point(270, 338)
        Me.txtCondition.Size = New System.Drawing.Size(200, 90)
        Me.txtCondition.Multiline = True
        '
        'CmdFX
        '
        Me.CmdFX.Name = "CmdFX"
        Me.CmdFX.Text = "FX"
        Me.CmdFX.Location = New System.Drawing.Point(478, 338)
        Me.CmdFX.Size = New System.Drawing.Size(40, 24)
        '
        'buttonOk
        '
        Me.buttonOk.Name = "buttonOk"
        Me.buttonOk.Text = "OK"
        Me.buttonOk.Location = New System.Drawing.Point(340, 482)
        Me.buttonOk.Size = New System.Drawing.Size(85, 26)
        '
        'buttonCancel
        '
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Text = "Cancel"
        Me.buttonCancel.Location = New System.Drawing.Point(433, 482)
        Me.buttonCancel.Size = New System.Drawing.Size(85, 26)
        '
        'FrmAging_TwoFld
        '
        Me.ClientSize = New System.Drawing.Size(540, 520)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboFirstDate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboSecondDate)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboAmountField)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtIncrementValue)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtMaxValue)
        Me.Controls.Add(Me.buttonFill)
        Me.Controls.Add(Me.dgIntervals)
        Me.Controls.Add(Me.buttonClear)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lstGrpSelFlds)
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
        Me.Name = "FrmAging_TwoFld"
        Me.Text = "Aging - Two Fields"
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboFirstDate As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboSecondDate As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboAmountField As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtIncrementValue As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtMaxValue As System.Windows.Forms.TextBox
    Friend WithEvents buttonFill As System.Windows.Forms.Button
    Friend WithEvents dgIntervals As System.Windows.Forms.DataGridView
    Friend WithEvents buttonClear As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lstGrpSelFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCondition As System.Windows.Forms.TextBox
    Friend WithEvents CmdFX As System.Windows.Forms.Button
    Friend WithEvents buttonOk As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
End Class
