<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmAnalysisCount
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
        Me.ChkSelectAll = New System.Windows.Forms.CheckBox()
        Me.lstSelFlds = New System.Windows.Forms.CheckedListBox()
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
        Me.Label1.Text = "Fields to Count"
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Size = New System.Drawing.Size(160, 18)
        Me.Label1.AutoSize = False
        '
        'ChkSelectAll
        '
        Me.ChkSelectAll.Name = "ChkSelectAll"
        Me.ChkSelectAll.Text = "Select All"
        Me.ChkSelectAll.Location = New System.Drawing.Point(180, 10)
        Me.ChkSelectAll.Size = New System.Drawing.Size(90, 20)
        '
        'lstSelFlds
        '
        Me.lstSelFlds.Name = "lstSelFlds"
        Me.lstSelFlds.Location = New System.Drawing.Point(12, 34)
        Me.lstSelFlds.Size = New System.Drawing.Size(240, 259)
        Me.lstSelFlds.CheckOnClick = True
        '
        'Label6
        '
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Group By"
        Me.Label6.Location = New System.Drawing.Point(270, 12)
        Me.Label6.Size = New System.Drawing.Size(200, 18)
        Me.Label6.AutoSize = False
        '
        'lstGrpSelFlds
        '
        Me.lstGrpSelFlds.Name = "lstGrpSelFlds"
        Me.lstGrpSelFlds.Location = New System.Drawing.Point(270, 34)
        Me.lstGrpSelFlds.Size = New System.Drawing.Size(248, 154)
        Me.lstGrpSelFlds.CheckOnClick = True
        '
        'Label7
        '
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Condition"
        Me.Label7.Location = New System.Drawing.Point(270, 196)
        Me.Label7.Size = New System.Drawing.Size(200, 18)
        Me.Label7.AutoSize = False
        '
        'txtCondition
        '
        Me.txtCondition.Name = "txtCondition"
        Me.txtCondition.Text = ""
        Me.txtCondition.Location = New System.Drawing.Point(270, 216)
        Me.txtCondition.Size = New System.Drawing.Size(200, 77)
        Me.txtCondition.Multiline = True
        '
        'CmdFX
        '
        Me.CmdFX.Name = "CmdFX"
        Me.CmdFX.Text = "FX"
        Me.CmdFX.Location = New System.Drawing.Point(478, 216)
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
        'FrmAnalysisCount
        '
        Me.ClientSize = New System.Drawing.Size(540, 420)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ChkSelectAll)
        Me.Controls.Add(Me.lstSelFlds)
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
        Me.Name = "FrmAnalysisCount"
        Me.Text = "Count"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ChkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents lstSelFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lstGrpSelFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCondition As System.Windows.Forms.TextBox
    Friend WithEvents CmdFX As System.Windows.Forms.Button
    Friend WithEvents buttonOk As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
End Class
