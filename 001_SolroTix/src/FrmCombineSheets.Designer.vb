<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCombineSheets
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCombineSheets))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Chk_AvlShtSelectAll = New System.Windows.Forms.CheckBox()
        Me.AviSheets = New System.Windows.Forms.CheckedListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Down = New System.Windows.Forms.Button()
        Me.Up = New System.Windows.Forms.Button()
        Me.RemoveButton = New System.Windows.Forms.Button()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_QuickTip = New System.Windows.Forms.Button()
        Me.Chk_IncludeWorksheetsInColumn = New System.Windows.Forms.CheckBox()
        Me.SelSheets = New System.Windows.Forms.ListBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chk_AvlShtSelectAll)
        Me.GroupBox1.Controls.Add(Me.AviSheets)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(191, 260)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Available Sheet List"
        '
        'Chk_AvlShtSelectAll
        '
        Me.Chk_AvlShtSelectAll.AutoSize = True
        Me.Chk_AvlShtSelectAll.Location = New System.Drawing.Point(10, 236)
        Me.Chk_AvlShtSelectAll.Name = "Chk_AvlShtSelectAll"
        Me.Chk_AvlShtSelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_AvlShtSelectAll.TabIndex = 44
        Me.Chk_AvlShtSelectAll.Text = "Select All"
        Me.Chk_AvlShtSelectAll.UseVisualStyleBackColor = True
        '
        'AviSheets
        '
        Me.AviSheets.CheckOnClick = True
        Me.AviSheets.FormattingEnabled = True
        Me.AviSheets.Location = New System.Drawing.Point(10, 45)
        Me.AviSheets.Name = "AviSheets"
        Me.AviSheets.Size = New System.Drawing.Size(164, 184)
        Me.AviSheets.TabIndex = 43
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.Label2.Location = New System.Drawing.Point(7, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "STEP 1:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Down)
        Me.GroupBox2.Controls.Add(Me.Up)
        Me.GroupBox2.Controls.Add(Me.RemoveButton)
        Me.GroupBox2.Controls.Add(Me.AddButton)
        Me.GroupBox2.Location = New System.Drawing.Point(214, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(104, 260)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.Label1.Location = New System.Drawing.Point(12, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "STEP 2:"
        '
        'Down
        '
        Me.Down.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.Down.Location = New System.Drawing.Point(15, 209)
        Me.Down.Name = "Down"
        Me.Down.Size = New System.Drawing.Size(73, 22)
        Me.Down.TabIndex = 3
        Me.Down.Text = "Move Down "
        Me.Down.UseVisualStyleBackColor = True
        '
        'Up
        '
        Me.Up.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.Up.Location = New System.Drawing.Point(15, 166)
        Me.Up.Name = "Up"
        Me.Up.Size = New System.Drawing.Size(73, 22)
        Me.Up.TabIndex = 2
        Me.Up.Text = "Move Up "
        Me.Up.UseVisualStyleBackColor = True
        '
        'RemoveButton
        '
        Me.RemoveButton.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.RemoveButton.Location = New System.Drawing.Point(15, 112)
        Me.RemoveButton.Name = "RemoveButton"
        Me.RemoveButton.Size = New System.Drawing.Size(73, 22)
        Me.RemoveButton.TabIndex = 1
        Me.RemoveButton.Text = "Remove <<"
        Me.RemoveButton.UseVisualStyleBackColor = True
        '
        'AddButton
        '
        Me.AddButton.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.AddButton.Location = New System.Drawing.Point(15, 71)
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Size = New System.Drawing.Size(73, 22)
        Me.AddButton.TabIndex = 0
        Me.AddButton.Text = "Add  >>"
        Me.AddButton.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.SelSheets)
        Me.GroupBox3.Location = New System.Drawing.Point(331, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(193, 260)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Combined Sheet List"
        '
        'btnHelp
        '
        Me.btnHelp.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.btnHelp.Location = New System.Drawing.Point(7, 295)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(73, 22)
        Me.btnHelp.TabIndex = 11
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Cancel.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.Btn_Cancel.Location = New System.Drawing.Point(451, 295)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(73, 22)
        Me.Btn_Cancel.TabIndex = 10
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.ImeMode = System.Windows.Forms.ImeMode.[NoControl]
        Me.Btn_OK.Location = New System.Drawing.Point(372, 295)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(73, 22)
        Me.Btn_OK.TabIndex = 9
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Btn_QuickTip
        '
        Me.Btn_QuickTip.Location = New System.Drawing.Point(86, 294)
        Me.Btn_QuickTip.Name = "Btn_QuickTip"
        Me.Btn_QuickTip.Size = New System.Drawing.Size(75, 23)
        Me.Btn_QuickTip.TabIndex = 21
        Me.Btn_QuickTip.Text = "QuickTip"
        Me.Btn_QuickTip.UseVisualStyleBackColor = True
        '
        'Chk_IncludeWorksheetsInColumn
        '
        Me.Chk_IncludeWorksheetsInColumn.AutoSize = True
        Me.Chk_IncludeWorksheetsInColumn.Location = New System.Drawing.Point(7, 272)
        Me.Chk_IncludeWorksheetsInColumn.Name = "Chk_IncludeWorksheetsInColumn"
        Me.Chk_IncludeWorksheetsInColumn.Size = New System.Drawing.Size(188, 17)
        Me.Chk_IncludeWorksheetsInColumn.TabIndex = 22
        Me.Chk_IncludeWorksheetsInColumn.Text = "Include Worksheet In First Column"
        Me.Chk_IncludeWorksheetsInColumn.UseVisualStyleBackColor = True
        '
        'SelSheets
        '
        Me.SelSheets.FormattingEnabled = True
        Me.SelSheets.Location = New System.Drawing.Point(16, 45)
        Me.SelSheets.Name = "SelSheets"
        Me.SelSheets.Size = New System.Drawing.Size(164, 186)
        Me.SelSheets.TabIndex = 0
        '
        'FrmCombineSheets
        '
        Me.AcceptButton = Me.Btn_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Btn_Cancel
        Me.ClientSize = New System.Drawing.Size(531, 321)
        Me.Controls.Add(Me.Chk_IncludeWorksheetsInColumn)
        Me.Controls.Add(Me.Btn_QuickTip)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmCombineSheets"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Combine Sheets"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Down As System.Windows.Forms.Button
    Friend WithEvents Up As System.Windows.Forms.Button
    Friend WithEvents RemoveButton As System.Windows.Forms.Button
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button
    Friend WithEvents AviSheets As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_AvlShtSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_IncludeWorksheetsInColumn As System.Windows.Forms.CheckBox
    Friend WithEvents SelSheets As System.Windows.Forms.ListBox
End Class
