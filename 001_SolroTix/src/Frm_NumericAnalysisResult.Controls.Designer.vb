Partial Class Frm_NumericAnalysisResult
    Inherits System.Windows.Forms.Form


    Friend WithEvents lblStat As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblRecords As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents Btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Btn_Export As System.Windows.Forms.Button
    Friend WithEvents Btn_Extract As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DataGridView10 As SolroTix.MyDataGridView.MyDataGridView
    Friend WithEvents TabPage_Rule10 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView9 As SolroTix.MyDataGridView.MyDataGridView
    Friend WithEvents TabPage_Rule9 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView8 As SolroTix.MyDataGridView.MyDataGridView
    Friend WithEvents TabPage_Rule8 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DataGridView7 As SolroTix.MyDataGridView.MyDataGridView
    Friend WithEvents DataGridView6 As SolroTix.MyDataGridView.MyDataGridView
    Friend WithEvents TabPage_Rule6 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView5 As SolroTix.MyDataGridView.MyDataGridView
    Friend WithEvents TabPage_Rule5 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView4 As SolroTix.MyDataGridView.MyDataGridView
    Friend WithEvents TabPage_Rule4 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView3 As SolroTix.MyDataGridView.MyDataGridView
    Friend WithEvents TabPage_Rule3 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView2 As SolroTix.MyDataGridView.MyDataGridView
    Friend WithEvents TabPage_Rule2 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView1 As SolroTix.MyDataGridView.MyDataGridView
    Friend WithEvents TabPage_Rule1 As System.Windows.Forms.TabPage
    Friend WithEvents TabControl1 As System.Windows.Forms.CustomTabControl
    Friend WithEvents TabPage_Rule7 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Lbl_Parato1 As System.Windows.Forms.Label
    Friend WithEvents Chart As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents GrpChart As System.Windows.Forms.GroupBox
    Friend WithEvents CmdMagnify As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Funnel1 As System.Windows.Forms.NumericUpDown
    Private WithEvents Rotation As System.Windows.Forms.NumericUpDown
    Private WithEvents Inclination As System.Windows.Forms.NumericUpDown
    Friend WithEvents lstDrawingStyle As System.Windows.Forms.ComboBox
    Friend WithEvents LstDoughNutRadius As System.Windows.Forms.ComboBox
    Friend WithEvents lstLabelStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ChkRotate As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LabelYAxis As System.Windows.Forms.Label
    Friend WithEvents LabelXAxis As System.Windows.Forms.Label
End Class
