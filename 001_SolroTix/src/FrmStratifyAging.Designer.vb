<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmStratifyAging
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
        Me.cboDateField = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboAmountField = New System.Windows.Forms.ComboBox()
        Me.chkCount = New System.Windows.Forms.CheckBox()
        Me.chkSum = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpAgingDate = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtIntervals = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
        Me.buttonOk = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Date Field"
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(130, 20)
        Me.Label1.AutoSize = False
        '
        'cboDateField
        '
        Me.cboDateField.Name = "cboDateField"
        Me.cboDateField.Location = New System.Drawing.Point(150, 12)
        Me.cboDateField.Size = New System.Drawing.Size(240, 21)
        Me.cboDateField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Amount Field"
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Size = New System.Drawing.Size(130, 20)
        Me.Label2.AutoSize = False
        '
        'cboAmountField
        '
        Me.cboAmountField.Name = "cboAmountField"
        Me.cboAmountField.Location = New System.Drawing.Point(150, 42)
        Me.cboAmountField.Size = New System.Drawing.Size(240, 21)
        Me.cboAmountField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'chkCount
        '
        Me.chkCount.Name = "chkCount"
        Me.chkCount.Text = "Count"
        Me.chkCount.Location = New System.Drawing.Point(400, 44)
        Me.chkCount.Size = New System.Drawing.Size(60, 20)
        Me.chkCount.Checked = True
        '
        'chkSum
        '
        Me.chkSum.Name = "chkSum"
        Me.chkSum.Text = "Sum"
        Me.chkSum.Location = New System.Drawing.Point(465, 44)
        Me.chkSum.Size = New System.Drawing.Size(60, 20)
        Me.chkSum.Checked = True
        '
        'Label3
        '
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Aging as on"
        Me.Label3.Location = New System.Drawing.Point(12, 78)
        Me.Label3.Size = New System.Drawing.Size(130, 20)
        Me.Label3.AutoSize = False
        '
        'dtpAgingDate
        '
        Me.dtpAgingDate.Name = "dtpAgingDate"
        Me.dtpAgingDate.Location = New System.Drawing.Point(150, 75)
        Me.dtpAgingDate.Size = New System.Drawing.Size(120, 20)
        Me.dtpAgingDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'Label4
        '
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Aging Intervals (days)"
        Me.Label4.Location = New System.Drawing.Point(12, 108)
        Me.Label4.Size = New System.Drawing.Size(135, 20)
        Me.Label4.AutoSize = False
        '
        'txtIntervals
        '
        Me.txtIntervals.Name = "txtIntervals"
        Me.txtIntervals.Text = "0,30,60,90,180,365"
        Me.txtIntervals.Location = New System.Drawing.Point(150, 105)
        Me.txtIntervals.Size = New System.Drawing.Size(240, 20)
        '
        'Label6
        '
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Group By"
        Me.Label6.Location = New System.Drawing.Point(12, 140)
        Me.Label6.Size = New System.Drawing.Size(200, 18)
        Me.Label6.AutoSize = False
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(12, 160)
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(240, 199)
        Me.lstGrpSelFlds.CheckOnClick = True
        '
        'buttonOk
        '
        Me.buttonOk.Name = "buttonOk"
        Me.buttonOk.Text = "OK"
        Me.buttonOk.Location = New System.Drawing.Point(340, 382)
        Me.buttonOk.Size = New System.Drawing.Size(85, 26)
        '
        'buttonCancel
        '
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Text = "Cancel"
        Me.buttonCancel.Location = New System.Drawing.Point(433, 382)
        Me.buttonCancel.Size = New System.Drawing.Size(85, 26)
        '
        'FrmStratifyAging
        '
        Me.ClientSize = New System.Drawing.Size(540, 420)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboDateField)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboAmountField)
        Me.Controls.Add(Me.chkCount)
        Me.Controls.Add(Me.chkSum)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtpAgingDate)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtIntervals)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lstGrpSelFlds)
        Me.Controls.Add(Me.buttonOk)
        Me.Controls.Add(Me.buttonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.CancelButton = Me.buttonCancel
        Me.Name = "FrmStratifyAging"
        Me.Text = "3D - Aging Stratify"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboDateField As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboAmountField As System.Windows.Forms.ComboBox
    Friend WithEvents chkCount As System.Windows.Forms.CheckBox
    Friend WithEvents chkSum As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpAgingDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtIntervals As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lstGrpSelFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents buttonOk As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
End Class
