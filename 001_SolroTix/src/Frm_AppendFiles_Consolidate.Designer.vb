<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_AppendFiles_Consolidate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_AppendFiles_Consolidate))
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Chlb_SummaryFld = New System.Windows.Forms.CheckedListBox()
        Me.Lbl_GroupBefore = New System.Windows.Forms.Label()
        Me.Lbl_SummaryField = New System.Windows.Forms.Label()
        Me.Cbo_GroupByFld = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.buttonOK = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(20, 31)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 13)
        Me.Label13.TabIndex = 79
        Me.Label13.Text = "STEP 1:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(20, 77)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 13)
        Me.Label12.TabIndex = 78
        Me.Label12.Text = "STEP 2:"
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(177, 192)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 75
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Chlb_SummaryFld
        '
        Me.Chlb_SummaryFld.CheckOnClick = True
        Me.Chlb_SummaryFld.FormattingEnabled = True
        Me.Chlb_SummaryFld.Location = New System.Drawing.Point(177, 77)
        Me.Chlb_SummaryFld.Name = "Chlb_SummaryFld"
        Me.Chlb_SummaryFld.Size = New System.Drawing.Size(189, 109)
        Me.Chlb_SummaryFld.TabIndex = 74
        '
        'Lbl_GroupBefore
        '
        Me.Lbl_GroupBefore.AutoSize = True
        Me.Lbl_GroupBefore.Location = New System.Drawing.Point(74, 31)
        Me.Lbl_GroupBefore.Name = "Lbl_GroupBefore"
        Me.Lbl_GroupBefore.Size = New System.Drawing.Size(93, 13)
        Me.Lbl_GroupBefore.TabIndex = 72
        Me.Lbl_GroupBefore.Text = "Consolidate Field :"
        '
        'Lbl_SummaryField
        '
        Me.Lbl_SummaryField.AutoSize = True
        Me.Lbl_SummaryField.Location = New System.Drawing.Point(86, 77)
        Me.Lbl_SummaryField.Name = "Lbl_SummaryField"
        Me.Lbl_SummaryField.Size = New System.Drawing.Size(81, 13)
        Me.Lbl_SummaryField.TabIndex = 71
        Me.Lbl_SummaryField.Text = "Summarize On :"
        '
        'Cbo_GroupByFld
        '
        Me.Cbo_GroupByFld.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_GroupByFld.FormattingEnabled = True
        Me.Cbo_GroupByFld.Location = New System.Drawing.Point(177, 29)
        Me.Cbo_GroupByFld.Name = "Cbo_GroupByFld"
        Me.Cbo_GroupByFld.Size = New System.Drawing.Size(189, 21)
        Me.Cbo_GroupByFld.TabIndex = 73
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Chlb_SummaryFld)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Cbo_GroupByFld)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Lbl_SummaryField)
        Me.GroupBox1.Controls.Add(Me.Chk_SelectAll)
        Me.GroupBox1.Controls.Add(Me.Lbl_GroupBefore)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(387, 233)
        Me.GroupBox1.TabIndex = 80
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Consolidate Column Fields :"
        '
        'buttonOK
        '
        Me.buttonOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonOK.Location = New System.Drawing.Point(247, 248)
        Me.buttonOK.Name = "buttonOK"
        Me.buttonOK.Size = New System.Drawing.Size(73, 25)
        Me.buttonOK.TabIndex = 81
        Me.buttonOK.Text = "O&K"
        Me.buttonOK.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.buttonCancel.Location = New System.Drawing.Point(326, 248)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(73, 25)
        Me.buttonCancel.TabIndex = 82
        Me.buttonCancel.Text = "&Cancel"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'Frm_AppendFiles_Consolidate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(409, 276)
        Me.Controls.Add(Me.buttonOK)
        Me.Controls.Add(Me.buttonCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_AppendFiles_Consolidate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Consolidate Columns"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Chk_SelectAll As CheckBox
    Friend WithEvents Chlb_SummaryFld As CheckedListBox
    Friend WithEvents Lbl_GroupBefore As Label
    Friend WithEvents Lbl_SummaryField As Label
    Friend WithEvents Cbo_GroupByFld As ComboBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents buttonOK As Button
    Friend WithEvents buttonCancel As Button
End Class
