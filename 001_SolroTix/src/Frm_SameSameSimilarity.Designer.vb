<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_SameSameSimilarity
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
        Me.lstSameFlds = New System.Windows.Forms.CheckedListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboDiffFld = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Lst_SelInputFld = New System.Windows.Forms.CheckedListBox()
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
        Me.Label1.Text = "Fields with same values"
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Size = New System.Drawing.Size(240, 18)
        Me.Label1.AutoSize = False
        '
        'lstSameFlds
        '
        Me.lstSameFlds.Name = "lstSameFlds"
        Me.lstSameFlds.Location = New System.Drawing.Point(12, 34)
        Me.lstSameFlds.Size = New System.Drawing.Size(240, 199)
        Me.lstSameFlds.CheckOnClick = True
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Field with different values"
        Me.Label2.Location = New System.Drawing.Point(270, 12)
        Me.Label2.Size = New System.Drawing.Size(240, 18)
        Me.Label2.AutoSize = False
        '
        'cboDiffFld
        '
        Me.cboDiffFld.Name = "cboDiffFld"
        Me.cboDiffFld.Location = New System.Drawing.Point(270, 34)
        Me.cboDiffFld.Size = New System.Drawing.Size(248, 21)
        Me.cboDiffFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label3
        '
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Fields to display"
        Me.Label3.Location = New System.Drawing.Point(270, 64)
        Me.Label3.Size = New System.Drawing.Size(240, 18)
        Me.Label3.AutoSize = False
        '
        'Lst_SelInputFld
        '
        Me.Lst_SelInputFld.Name = "Lst_SelInputFld"
        Me.Lst_SelInputFld.Location = New System.Drawing.Point(270, 84)
        Me.Lst_SelInputFld.Size = New System.Drawing.Size(248, 149)
        Me.Lst_SelInputFld.CheckOnClick = True
        '
        'Label7
        '
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Condition"
        Me.Label7.Location = New System.Drawing.Point(12, 242)
        Me.Label7.Size = New System.Drawing.Size(200, 18)
        Me.Label7.AutoSize = False
        '
        'txtCondition
        '
        Me.txtCondition.Name = "txtCondition"
        Me.txtCondition.Text = ""
        Me.txtCondition.Location = New System.Drawing.Point(12, 262)
        Me.txtCondition.Size = New System.Drawing.Size(458, 100)
        Me.txtCondition.Multiline = True
        '
        'CmdFX
        '
        Me.CmdFX.Name = "CmdFX"
        Me.CmdFX.Text = "FX"
        Me.CmdFX.Location = New System.Drawing.Point(478, 262)
        Me.CmdFX.Size = New System.Drawing.Size(40, 24)
        '
        'buttonOk
        '
        Me.buttonOk.Name = "buttonOk"
        Me.buttonOk.Text = "OK"
        Me.buttonOk.Location = New System.Drawing.Point(340, 422)
        Me.buttonOk.Size = New System.Drawing.Size(85, 26)
        '
        'buttonCancel
        '
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Text = "Cancel"
        Me.buttonCancel.Location = New System.Drawing.Point(433, 422)
        Me.buttonCancel.Size = New System.Drawing.Size(85, 26)
        '
        'Frm_SameSameSimilarity
        '
        Me.ClientSize = New System.Drawing.Size(540, 460)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstSameFlds)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboDiffFld)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Lst_SelInputFld)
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
        Me.Name = "Frm_SameSameSimilarity"
        Me.Text = "Same Same Different"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstSameFlds As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboDiffFld As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Lst_SelInputFld As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCondition As System.Windows.Forms.TextBox
    Friend WithEvents CmdFX As System.Windows.Forms.Button
    Friend WithEvents buttonOk As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
End Class
