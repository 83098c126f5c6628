<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_DisplaySparklinesOption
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_DisplaySparklinesOption))
        Me.Grp_DisplayOptions = New System.Windows.Forms.GroupBox()
        Me.Chk_BasedOnBoth = New System.Windows.Forms.CheckBox()
        Me.Chk_BasedOnDifference = New System.Windows.Forms.CheckBox()
        Me.Chk_BasedOnValues = New System.Windows.Forms.CheckBox()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.Grp_DisplayOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grp_DisplayOptions
        '
        Me.Grp_DisplayOptions.Controls.Add(Me.Chk_SelectAll)
        Me.Grp_DisplayOptions.Controls.Add(Me.Chk_BasedOnBoth)
        Me.Grp_DisplayOptions.Controls.Add(Me.Chk_BasedOnDifference)
        Me.Grp_DisplayOptions.Controls.Add(Me.Chk_BasedOnValues)
        Me.Grp_DisplayOptions.Location = New System.Drawing.Point(19, 8)
        Me.Grp_DisplayOptions.Name = "Grp_DisplayOptions"
        Me.Grp_DisplayOptions.Size = New System.Drawing.Size(347, 90)
        Me.Grp_DisplayOptions.TabIndex = 0
        Me.Grp_DisplayOptions.TabStop = False
        Me.Grp_DisplayOptions.Text = "Create a Sparklines Based On :"
        '
        'Chk_BasedOnBoth
        '
        Me.Chk_BasedOnBoth.AutoSize = True
        Me.Chk_BasedOnBoth.Location = New System.Drawing.Point(244, 34)
        Me.Chk_BasedOnBoth.Name = "Chk_BasedOnBoth"
        Me.Chk_BasedOnBoth.Size = New System.Drawing.Size(48, 17)
        Me.Chk_BasedOnBoth.TabIndex = 2
        Me.Chk_BasedOnBoth.Text = "Both"
        Me.Chk_BasedOnBoth.UseVisualStyleBackColor = True
        '
        'Chk_BasedOnDifference
        '
        Me.Chk_BasedOnDifference.AutoSize = True
        Me.Chk_BasedOnDifference.Location = New System.Drawing.Point(130, 34)
        Me.Chk_BasedOnDifference.Name = "Chk_BasedOnDifference"
        Me.Chk_BasedOnDifference.Size = New System.Drawing.Size(75, 17)
        Me.Chk_BasedOnDifference.TabIndex = 1
        Me.Chk_BasedOnDifference.Text = "Difference"
        Me.Chk_BasedOnDifference.UseVisualStyleBackColor = True
        '
        'Chk_BasedOnValues
        '
        Me.Chk_BasedOnValues.AutoSize = True
        Me.Chk_BasedOnValues.Location = New System.Drawing.Point(36, 34)
        Me.Chk_BasedOnValues.Name = "Chk_BasedOnValues"
        Me.Chk_BasedOnValues.Size = New System.Drawing.Size(53, 17)
        Me.Chk_BasedOnValues.TabIndex = 0
        Me.Chk_BasedOnValues.Text = "Value"
        Me.Chk_BasedOnValues.UseVisualStyleBackColor = True
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Location = New System.Drawing.Point(290, 102)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_Cancel.TabIndex = 1
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(209, 102)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.Btn_OK.TabIndex = 2
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.AutoSize = True
        Me.Chk_SelectAll.Location = New System.Drawing.Point(36, 65)
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Size = New System.Drawing.Size(70, 17)
        Me.Chk_SelectAll.TabIndex = 3
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.UseVisualStyleBackColor = True
        '
        'Frm_DisplaySparklinesOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 128)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Grp_DisplayOptions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_DisplaySparklinesOption"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Display Sparklines Option"
        Me.Grp_DisplayOptions.ResumeLayout(False)
        Me.Grp_DisplayOptions.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Grp_DisplayOptions As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_BasedOnBoth As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_BasedOnDifference As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_BasedOnValues As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents Chk_SelectAll As System.Windows.Forms.CheckBox
End Class
