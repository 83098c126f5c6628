<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SelectSheet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_SelectSheet))
        Me.Grp_Multiple = New System.Windows.Forms.GroupBox()
        Me.Clb_listofSheets = New System.Windows.Forms.CheckedListBox()
        Me.Chk_Select_AllSheets = New System.Windows.Forms.CheckBox()
        Me.Btn_Ok = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Grp_Multiple.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grp_Multiple
        '
        Me.Grp_Multiple.Controls.Add(Me.Clb_listofSheets)
        Me.Grp_Multiple.Controls.Add(Me.Chk_Select_AllSheets)
        Me.Grp_Multiple.Location = New System.Drawing.Point(24, 12)
        Me.Grp_Multiple.Name = "Grp_Multiple"
        Me.Grp_Multiple.Size = New System.Drawing.Size(245, 203)
        Me.Grp_Multiple.TabIndex = 30
        Me.Grp_Multiple.TabStop = False
        Me.Grp_Multiple.Text = "List of Sheets :"
        '
        'Clb_listofSheets
        '
        Me.Clb_listofSheets.CheckOnClick = True
        Me.Clb_listofSheets.FormattingEnabled = True
        Me.Clb_listofSheets.Location = New System.Drawing.Point(22, 19)
        Me.Clb_listofSheets.Name = "Clb_listofSheets"
        Me.Clb_listofSheets.Size = New System.Drawing.Size(214, 154)
        Me.Clb_listofSheets.TabIndex = 52
        '
        'Chk_Select_AllSheets
        '
        Me.Chk_Select_AllSheets.AutoSize = True
        Me.Chk_Select_AllSheets.Location = New System.Drawing.Point(166, 179)
        Me.Chk_Select_AllSheets.Name = "Chk_Select_AllSheets"
        Me.Chk_Select_AllSheets.Size = New System.Drawing.Size(70, 17)
        Me.Chk_Select_AllSheets.TabIndex = 51
        Me.Chk_Select_AllSheets.Text = "Select All"
        Me.Chk_Select_AllSheets.UseVisualStyleBackColor = True
        '
        'Btn_Ok
        '
        Me.Btn_Ok.Location = New System.Drawing.Point(129, 228)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Ok.TabIndex = 31
        Me.Btn_Ok.Text = "Ok"
        Me.Btn_Ok.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(210, 228)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 32
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Frm_SelectSheet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 261)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.Grp_Multiple)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_SelectSheet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Select Sheet Option"
        Me.Grp_Multiple.ResumeLayout(False)
        Me.Grp_Multiple.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Grp_Multiple As System.Windows.Forms.GroupBox
    Friend WithEvents Clb_listofSheets As System.Windows.Forms.CheckedListBox
    Friend WithEvents Chk_Select_AllSheets As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_Ok As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
End Class
