<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmStaNumeric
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
        Me.cboFieldToStratify = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboFieldToTotal = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtMinValue = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtMaxValue = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtIncrementValue = New System.Windows.Forms.TextBox()
        Me.buttonFill = New System.Windows.Forms.Button()
        Me.dgIntervals = New System.Windows.Forms.DataGridView()
        Me.buttonClear = New System.Windows.Forms.Button()
        Me.chkCount = New System.Windows.Forms.CheckBox()
        Me.chkPercentage = New System.Windows.Forms.CheckBox()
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
        Me.Label1.Text = "Field to Stratify"
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(130, 20)
        Me.Label1.AutoSize = False
        '
        'cboFieldToStratify
        '
        Me.cboFieldToStratify.Name = "cboFieldToStratify"
        Me.cboFieldToStratify.Location = New System.Drawing.Point(150, 12)
        Me.cboFieldToStratify.Size = New System.Drawing.Size(240, 21)
        Me.cboFieldToStratify.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Field to Total"
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Size = New System.Drawing.Size(130, 20)
        Me.Label2.AutoSize = False
        '
        'cboFieldToTotal
        '
        Me.cboFieldToTotal.Name = "cboFieldToTotal"
        Me.cboFieldToTotal.Location = New System.Drawing.Point(150, 42)
        Me.cboFieldToTotal.Size = New System.Drawing.Size(240, 21)
        Me.cboFieldToTotal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label3
        '
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Min."
        Me.Label3.Location = New System.Drawing.Point(12, 78)
        Me.Label3.Size = New System.Drawing.Size(40, 20)
        Me.Label3.AutoSize = False
        '
        'txtMinValue
        '
        Me.txtMinValue.Name = "txtMinValue"
        Me.txtMinValue.Text = ""
        Me.txtMinValue.Location = New System.Drawing.Point(55, 75)
        Me.txtMinValue.Size = New System.Drawing.Size(80, 20)
        '
        'Label4
        '
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Max."
        Me.Label4.Location = New System.Drawing.Point(145, 78)
        Me.Label4.Size = New System.Drawing.Size(40, 20)
        Me.Label4.AutoSize = False
        '
        'txtMaxValue
        '
        Me.txtMaxValue.Name = "txtMaxValue"
        Me.txtMaxValue.Text = ""
        Me.txtMaxValue.Location = New System.Drawing.Point(188, 75)
        Me.txtMaxValue.Size = New System.Drawing.Size(80, 20)
        '
        'Label5
        '
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Increment"
        Me.Label5.Location = New System.Drawing.Point(278, 78)
        Me.Label5.Size = New System.Drawing.Size(65, 20)
        Me.Label5.AutoSize = False
        '
        'txtIncrementValue
        '
        Me.txtIncrementValue.Name = "txtIncrementValue"
        Me.txtIncrementValue.Text = ""
        Me.txtIncrementValue.Location = New System.Drawing.Point(345, 75)
        Me.txtIncrementValue.Size = New System.Drawing.Size(70, 20)
        '
        'buttonFill
        '
        Me.buttonFill.Name = "buttonFill"
        Me.buttonFill.Text = "Fill"
        Me.buttonFill.Location = New System.Drawing.Point(425, 73)
        Me.buttonFill.Size = New System.Drawing.Size(90, 24)
        '
        'dgIntervals
        '
        Me.dgIntervals.Name = "dgIntervals"
        Me.dgIntervals.Location = New System.Drawing.Point(12, 108)
        Me.dgIntervals.Size = New System.Drawing.Size(400, 190)
        Me.dgIntervals.AllowUserToResizeRows = False
        Me.dgIntervals.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgIntervals.Columns.Add("Lower Bound", "Lower Bound")
        Me.dgIntervals.Columns.Add("Upper Bound", "Upper Bound")
        '
        'buttonClear
        '
        Me.buttonClear.Name = "buttonClear"
        Me.buttonClear.Text = "Clear"
        Me.buttonClear.Location = New System.Drawing.Point(425, 108)
        Me.buttonClear.Size = New System.Drawing.Size(90, 24)
        '
        'chkCount
        '
        Me.chkCount.Name = "chkCount"
        Me.chkCount.Text = "Count"
        Me.chkCount.Location = New System.Drawing.Point(425, 145)
        Me.chkCount.Size = New System.Drawing.Size(100, 20)
        Me.chkCount.Checked = True
        '
        'chkPercentage
        '
        Me.chkPercentage.Name = "chkPercentage"
        Me.chkPercentage.Text = "Percentage"
        Me.chkPercentage.Location = New System.Drawing.Point(425, 170)
        Me.chkPercentage.Size = New System.Drawing.Size(100, 20)
        Me.chkPercentage.Checked = True
        '
        'Label6
        '
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Group By"
        Me.Label6.Location = New System.Drawing.Point(12, 308)
        Me.Label6.Size = New System.Drawing.Size(200, 18)
        Me.Label6.AutoSize = False
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(12, 328)
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(240, 124)
        Me.lstGrpSelFlds.CheckOnClick = True
        '
        'Label7
        '
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Condition"
        Me.Label7.Location = New System.Drawing.Point(270, 308)
        Me.Label7.Size = New System.Drawing.Size(200, 18)
        Me.Label7.AutoSize = False
        '
        'txtCondition
        '
        Me.txtCondition.Name = "txtCondition"
        Me.txtCondition.Text = ""
        Me.txtCondition.Location = New System.Drawing.Point(270, 328)
        Me.txtCondition.Size = New System.Drawing.Size(200, 90)
        Me.txtCondition.Multiline = True
        '
        'CmdFX
        '
        Me.CmdFX.Name = "CmdFX"
        Me.CmdFX.Text = "FX"
        Me.CmdFX.Location = New System.Drawing.Point(478, 328)
        Me.CmdFX.Size = New System.Drawing.Size(40, 24)
        '
        'buttonOk
        '
        Me.buttonOk.Name = "buttonOk"
        Me.buttonOk.Text = "OK"
        Me.buttonOk.Location = New System.Drawing.Point(340, 462)
        Me.buttonOk.Size = New System.Drawing.Size(85, 26)
        '
        'buttonCancel
        '
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Text = "Cancel"
        Me.buttonCancel.Location = New System.Drawing.Point(433, 462)
        Me.buttonCancel.Size = New System.Drawing.Size(85, 26)
        '
        'FrmStaNumeric
        '
        Me.ClientSize = New System.Drawing.Size(540, 500)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboFieldToStratify)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboFieldToTotal)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtMinValue)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtMaxValue)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtIncrementValue)
        Me.Controls.Add(Me.buttonFill)
        Me.Controls.Add(Me.dgIntervals)
        Me.Controls.Add(Me.buttonClear)
        Me.Controls.Add(Me.chkCount)
        Me.Controls.Add(Me.chkPercentage)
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
        Me.Name = "FrmStaNumeric"
        Me.Text = "Stratify - Numeric"
        CType(Me.dgIntervals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboFieldToStratify As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboFieldToTotal As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtMinValue As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtMaxValue As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtIncrementValue As System.Windows.Forms.TextBox
    Friend WithEvents buttonFill As System.Windows.Forms.Button
    Friend WithEvents dgIntervals As System.Windows.Forms.DataGridView
    Friend WithEvents buttonClear As System.Windows.Forms.Button
    Friend WithEvents chkCount As System.Windows.Forms.CheckBox
    Friend WithEvents chkPercentage As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lstGrpSelFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCondition As System.Windows.Forms.TextBox
    Friend WithEvents CmdFX As System.Windows.Forms.Button
    Friend WithEvents buttonOk As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
End Class
