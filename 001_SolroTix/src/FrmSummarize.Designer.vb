<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmSummarize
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
        Me.cboField = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboSortBy = New System.Windows.Forms.ComboBox()
        Me.rbAscending = New System.Windows.Forms.RadioButton()
        Me.rbDescending = New System.Windows.Forms.RadioButton()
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
        Me.Label1.Text = "Field to Summarise"
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(130, 20)
        Me.Label1.AutoSize = False
        '
        'cboField
        '
        Me.cboField.Name = "cboField"
        Me.cboField.Location = New System.Drawing.Point(150, 12)
        Me.cboField.Size = New System.Drawing.Size(240, 21)
        Me.cboField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Sort by"
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Size = New System.Drawing.Size(130, 20)
        Me.Label2.AutoSize = False
        '
        'cboSortBy
        '
        Me.cboSortBy.Name = "cboSortBy"
        Me.cboSortBy.Location = New System.Drawing.Point(150, 42)
        Me.cboSortBy.Size = New System.Drawing.Size(120, 21)
        Me.cboSortBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'rbAscending
        '
        Me.rbAscending.Name = "rbAscending"
        Me.rbAscending.Text = "Ascending"
        Me.rbAscending.Location = New System.Drawing.Point(280, 43)
        Me.rbAscending.Size = New System.Drawing.Size(90, 20)
        '
        'rbDescending
        '
        Me.rbDescending.Name = "rbDescending"
        Me.rbDescending.Text = "Descending"
        Me.rbDescending.Location = New System.Drawing.Point(375, 43)
        Me.rbDescending.Size = New System.Drawing.Size(100, 20)
        '
        'Label6
        '
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Group By"
        Me.Label6.Location = New System.Drawing.Point(12, 78)
        Me.Label6.Size = New System.Drawing.Size(200, 18)
        Me.Label6.AutoSize = False
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(12, 98)
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(240, 259)
        Me.lstGrpSelFlds.CheckOnClick = True
        '
        'Label7
        '
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Condition"
        Me.Label7.Location = New System.Drawing.Point(270, 78)
        Me.Label7.Size = New System.Drawing.Size(200, 18)
        Me.Label7.AutoSize = False
        '
        'txtCondition
        '
        Me.txtCondition.Name = "txtCondition"
        Me.txtCondition.Text = ""
        Me.txtCondition.Location = New System.Drawing.Point(270, 98)
        Me.txtCondition.Size = New System.Drawing.Size(200, 90)
        Me.txtCondition.Multiline = True
        '
        'CmdFX
        '
        Me.CmdFX.Name = "CmdFX"
        Me.CmdFX.Text = "FX"
        Me.CmdFX.Location = New System.Drawing.Point(478, 98)
        Me.CmdFX.Size = New System.Drawing.Size(40, 24)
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
        'FrmSummarize
        '
        Me.ClientSize = New System.Drawing.Size(540, 420)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboField)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboSortBy)
        Me.Controls.Add(Me.rbAscending)
        Me.Controls.Add(Me.rbDescending)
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
        Me.Name = "FrmSummarize"
        Me.Text = "Quick Summarise"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboField As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboSortBy As System.Windows.Forms.ComboBox
    Friend WithEvents rbAscending As System.Windows.Forms.RadioButton
    Friend WithEvents rbDescending As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lstGrpSelFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCondition As System.Windows.Forms.TextBox
    Friend WithEvents CmdFX As System.Windows.Forms.Button
    Friend WithEvents buttonOk As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
End Class
