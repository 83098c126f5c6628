<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_NumberCheckerResult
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Tab_BottomRow = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_Ok = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.dgv_NumChRes = New SolroTix.MyDataGridViewResults.MyDataGridViewResults()
        Me.dgv_Result = New SolroTix.MyDataGridViewResults.MyDataGridViewResults()
        Me.lb_Tran = New System.Windows.Forms.Label()
        Me.lb_Missing = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Tab_BottomRow.SuspendLayout()
        CType(Me.dgv_NumChRes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgv_Result, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Tab_BottomRow, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.dgv_Result, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.dgv_NumChRes, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lb_Tran, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lb_Missing, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.34568!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 87.65432!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 186.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(744, 494)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Tab_BottomRow
        '
        Me.Tab_BottomRow.ColumnCount = 5
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 93.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 89.0!))
        Me.Tab_BottomRow.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 87.0!))
        Me.Tab_BottomRow.Controls.Add(Me.btn_Ok, 3, 0)
        Me.Tab_BottomRow.Controls.Add(Me.btn_Cancel, 4, 0)
        Me.Tab_BottomRow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_BottomRow.Location = New System.Drawing.Point(3, 462)
        Me.Tab_BottomRow.Name = "Tab_BottomRow"
        Me.Tab_BottomRow.RowCount = 1
        Me.Tab_BottomRow.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Tab_BottomRow.Size = New System.Drawing.Size(738, 29)
        Me.Tab_BottomRow.TabIndex = 6
        '
        'btn_Ok
        '
        Me.btn_Ok.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Ok.Location = New System.Drawing.Point(565, 3)
        Me.btn_Ok.Name = "btn_Ok"
        Me.btn_Ok.Size = New System.Drawing.Size(83, 23)
        Me.btn_Ok.TabIndex = 2
        Me.btn_Ok.Text = "OK"
        Me.btn_Ok.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn_Cancel.Location = New System.Drawing.Point(654, 3)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(81, 23)
        Me.btn_Cancel.TabIndex = 3
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'dgv_NumChRes
        '
        Me.dgv_NumChRes.AllowUserToAddRows = False
        Me.dgv_NumChRes.AllowUserToDeleteRows = False
        Me.dgv_NumChRes.AutoFilter = True
        Me.dgv_NumChRes.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.dgv_NumChRes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_NumChRes.Location = New System.Drawing.Point(3, 33)
        Me.dgv_NumChRes.Name = "dgv_NumChRes"
        Me.dgv_NumChRes.ReadOnly = True
        Me.dgv_NumChRes.Size = New System.Drawing.Size(738, 207)
        Me.dgv_NumChRes.TabIndex = 7
        '
        'dgv_Result
        '
        Me.dgv_Result.AllowUserToAddRows = False
        Me.dgv_Result.AllowUserToDeleteRows = False
        Me.dgv_Result.AutoFilter = True
        Me.dgv_Result.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.dgv_Result.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_Result.Location = New System.Drawing.Point(3, 276)
        Me.dgv_Result.Name = "dgv_Result"
        Me.dgv_Result.ReadOnly = True
        Me.dgv_Result.Size = New System.Drawing.Size(738, 180)
        Me.dgv_Result.TabIndex = 8
        '
        'lb_Tran
        '
        Me.lb_Tran.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_Tran.AutoSize = True
        Me.lb_Tran.Location = New System.Drawing.Point(3, 251)
        Me.lb_Tran.Name = "lb_Tran"
        Me.lb_Tran.Size = New System.Drawing.Size(90, 13)
        Me.lb_Tran.TabIndex = 9
        Me.lb_Tran.Text = "Tranposition Error"
        '
        'lb_Missing
        '
        Me.lb_Missing.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lb_Missing.AutoSize = True
        Me.lb_Missing.Location = New System.Drawing.Point(3, 8)
        Me.lb_Missing.Name = "lb_Missing"
        Me.lb_Missing.Size = New System.Drawing.Size(113, 13)
        Me.lb_Missing.TabIndex = 10
        Me.lb_Missing.Text = "Missing number check"
        '
        'Frm_NumberCheckerResult
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(744, 494)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "Frm_NumberCheckerResult"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Number Checker Result"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Tab_BottomRow.ResumeLayout(False)
        CType(Me.dgv_NumChRes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgv_Result, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Tab_BottomRow As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btn_Ok As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents dgv_NumChRes As SolroTix.MyDataGridViewResults.MyDataGridViewResults
    Friend WithEvents dgv_Result As SolroTix.MyDataGridViewResults.MyDataGridViewResults
    Friend WithEvents lb_Missing As System.Windows.Forms.Label
    Friend WithEvents lb_Tran As System.Windows.Forms.Label
End Class
