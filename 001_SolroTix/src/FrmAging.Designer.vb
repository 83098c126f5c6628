<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmAging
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
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpAgingDate = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtIntervals = New System.Windows.Forms.TextBox()
        Me.rbSummary = New System.Windows.Forms.RadioButton()
        Me.rbDetails = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lstGrpSelFlds = New System.Windows.Forms.CheckedListBox()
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
        'rbSummary
        '
        Me.rbSummary.Name = "rbSummary"
        Me.rbSummary.Text = "Summary"
        Me.rbSummary.Location = New System.Drawing.Point(150, 132)
        Me.rbSummary.Size = New System.Drawing.Size(90, 20)
        '
        'rbDetails
        '
        Me.rbDetails.Name = "rbDetails"
        Me.rbDetails.Text = "Details"
        Me.rbDetails.Location = New System.Drawing.Point(250, 132)
        Me.rbDetails.Size = New System.Drawing.Size(90, 20)
        '
        'Label5
        '
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Fields to display (Details)"
        Me.Label5.Location = New System.Drawing.Point(12, 160)
        Me.Label5.Size = New System.Drawing.Size(240, 18)
        Me.Label5.AutoSize = False
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(12, 180)
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(240, 124)
        Me.Lst_SelInputFld.CheckOnClick = True
        '
        'Label6
        '
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Group By"
        Me.Label6.Location = New System.Drawing.Point(270, 160)
        Me.Label6.Size = New System.Drawing.Size(240, 18)
        Me.Label6.AutoSize = False
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(270, 180)
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(240, 124)
        Me.lstGrpSelFlds.CheckOnClick = True
        '
        'Label7
        '
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Condition"
        Me.Label7.Location = New System.Drawing.Point(12, 315)
        Me.Label7.Size = New System.Drawing.Size(200, 18)
        Me.Label7.AutoSize = False
        '
        'txtCondition
        '
        Me.txtCondition.Name = "txtCondition"
        Me.txtCondition.Text = ""
        Me.txtCondition.Location = New System.Drawing.Point(12, 335)
        Me.txtCondition.Size = New System.Drawing.Size(450, 80)
        Me.txtCondition.Multiline = True
        '
        'CmdFX
        '
        Me.CmdFX.Name = "CmdFX"
        Me.CmdFX.Text = "FX"
        Me.CmdFX.Location = New System.Drawing.Point(470, 335)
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
        'FrmAging
        '
        Me.ClientSize = New System.Drawing.Size(540, 520)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboDateField)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboAmountField)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtpAgingDate)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtIntervals)
        Me.Controls.Add(Me.rbSummary)
        Me.Controls.Add(Me.rbDetails)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Lst_SelInputFld)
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
        Me.Name = "FrmAging"
        Me.Text = "Aging"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboDateField As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboAmountField As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpAgingDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtIntervals As System.Windows.Forms.TextBox
    Friend WithEvents rbSummary As System.Windows.Forms.RadioButton
    Friend WithEvents rbDetails As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Lst_SelInputFld As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lstGrpSelFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCondition As System.Windows.Forms.TextBox
    Friend WithEvents CmdFX As System.Windows.Forms.Button
    Friend WithEvents buttonOk As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
End Class
