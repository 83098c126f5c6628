Partial Class Frm_ResultForm_PatternAnalysis1
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabPage_Rule4 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView4 As SolroTix.MyDataGridView.MyDataGridView
    Friend WithEvents TabPage1_Rule5 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView5 As SolroTix.MyDataGridView.MyDataGridView
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Btn_Extract As System.Windows.Forms.Button
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Export As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblRecords As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblStat As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel

End Class
