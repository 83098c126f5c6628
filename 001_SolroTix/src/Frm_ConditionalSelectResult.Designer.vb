<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_ConditionalSelectResult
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_ConditionalSelectResult))
        Me.DGV_ConditionalSelectResult = New SolroTix.MyDataGridViewResults.MyDataGridViewResults()
        CType(Me.DGV_ConditionalSelectResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGV_ConditionalSelectResult
        '
        Me.DGV_ConditionalSelectResult.AllowUserToAddRows = False
        Me.DGV_ConditionalSelectResult.AllowUserToDeleteRows = False
        Me.DGV_ConditionalSelectResult.AutoFilter = True
        Me.DGV_ConditionalSelectResult.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.DGV_ConditionalSelectResult.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_ConditionalSelectResult.Location = New System.Drawing.Point(8, 8)
        Me.DGV_ConditionalSelectResult.Name = "DGV_ConditionalSelectResult"
        Me.DGV_ConditionalSelectResult.ReadOnly = True
        Me.DGV_ConditionalSelectResult.Size = New System.Drawing.Size(609, 379)
        Me.DGV_ConditionalSelectResult.TabIndex = 14
        '
        'Frm_ConditionalSelectResult
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(629, 459)
        Me.Controls.Add(Me.DGV_ConditionalSelectResult)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "Frm_ConditionalSelectResult"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Conditional Select Results"
        CType(Me.DGV_ConditionalSelectResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DGV_ConditionalSelectResult As SolroTix.MyDataGridViewResults.MyDataGridViewResults
End Class
