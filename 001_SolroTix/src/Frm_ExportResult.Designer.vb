<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_ExportResult
    Inherits System.Windows.Forms.Form

    'The layout is written in code (no .resx): every control is created and placed here.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Chk_SelectAll = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Btn_Help = New System.Windows.Forms.Button()
        Me.Btn_Extract = New System.Windows.Forms.Button()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        'Columns and components
        Me.DataGridView2 = New MyDataGridViewResults.MyDataGridViewResults()
        Me.DataGridFilterExtender1 = New GridViewExtensions.DataGridFilterExtender()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblRecords = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStat = New System.Windows.Forms.ToolStripStatusLabel()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView2
        '
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.TableLayoutPanel3.Controls.Add(Me.DataGridView2, 0, 0)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.lblRecords.Name = "lblRecords"
        Me.lblStat.Name = "lblStat"
        Me.lblStat.Visible = False
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblRecords, Me.lblStat})
        Me.Controls.Add(Me.StatusStrip1)
        '
        'Chk_SelectAll
        '
        Me.Chk_SelectAll.Name = "Chk_SelectAll"
        Me.Chk_SelectAll.Text = "Select All"
        Me.Chk_SelectAll.Location = New System.Drawing.Point(12, 10)
        Me.Chk_SelectAll.Size = New System.Drawing.Size(120, 20)
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(12, 34)
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(736, 410)
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        'Btn_Help
        '
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Text = "&Help"
        Me.Btn_Help.Location = New System.Drawing.Point(12, 454)
        Me.Btn_Help.Size = New System.Drawing.Size(85, 26)
        Me.Btn_Help.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        'Btn_Extract
        '
        Me.Btn_Extract.Name = "Btn_Extract"
        Me.Btn_Extract.Text = "E&xtract"
        Me.Btn_Extract.Location = New System.Drawing.Point(570, 454)
        Me.Btn_Extract.Size = New System.Drawing.Size(85, 26)
        Me.Btn_Extract.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Text = "&Cancel"
        Me.Btn_Cancel.Location = New System.Drawing.Point(663, 454)
        Me.Btn_Cancel.Size = New System.Drawing.Size(85, 26)
        Me.Btn_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'Frm_ExportResult
        '
        Me.ClientSize = New System.Drawing.Size(760, 520)
        Me.Controls.Add(Me.Chk_SelectAll)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_Extract)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.CancelButton = Me.Btn_Cancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.MaximizeBox = True
        Me.Name = "Frm_ExportResult"
        Me.Text = "Extract Records"
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub


    Private components As System.ComponentModel.IContainer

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

    Friend WithEvents Btn_Help As System.Windows.Forms.Button
    Friend WithEvents Btn_Extract As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
End Class
