<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_AI_Features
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_AI_Features))
        Me.Grp_AIFeatures = New System.Windows.Forms.GroupBox()
        Me.Lst_ListOfFunctions = New System.Windows.Forms.ListBox()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Grp_AIFeatures.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grp_AIFeatures
        '
        Me.Grp_AIFeatures.Controls.Add(Me.Lst_ListOfFunctions)
        Me.Grp_AIFeatures.Location = New System.Drawing.Point(12, 13)
        Me.Grp_AIFeatures.Name = "Grp_AIFeatures"
        Me.Grp_AIFeatures.Size = New System.Drawing.Size(383, 296)
        Me.Grp_AIFeatures.TabIndex = 0
        Me.Grp_AIFeatures.TabStop = False
        Me.Grp_AIFeatures.Text = "List Of Functions :"
        '
        'Lst_ListOfFunctions
        '
        Me.Lst_ListOfFunctions.BackColor = System.Drawing.SystemColors.Control
        Me.Lst_ListOfFunctions.FormattingEnabled = True
        Me.Lst_ListOfFunctions.ItemHeight = 16
        Me.Lst_ListOfFunctions.Location = New System.Drawing.Point(42, 32)
        Me.Lst_ListOfFunctions.Name = "Lst_ListOfFunctions"
        Me.Lst_ListOfFunctions.Size = New System.Drawing.Size(324, 244)
        Me.Lst_ListOfFunctions.TabIndex = 0
        '
        'Btn_OK
        '
        Me.Btn_OK.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_OK.Location = New System.Drawing.Point(182, 314)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(95, 35)
        Me.Btn_OK.TabIndex = 1
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = False
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_Cancel.Location = New System.Drawing.Point(283, 314)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(95, 35)
        Me.Btn_Cancel.TabIndex = 2
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = False
        '
        'Frm_AI_Features
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(401, 356)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Grp_AIFeatures)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_AI_Features"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Artificial Intelligence In eCAAT"
        Me.Grp_AIFeatures.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Grp_AIFeatures As System.Windows.Forms.GroupBox
    Friend WithEvents Lst_ListOfFunctions As System.Windows.Forms.ListBox
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
End Class
