Partial Class FrmNavigate
    Inherits System.Windows.Forms.Form

    Friend WithEvents cbogrpBy As ComboBox
    Friend WithEvents LblGrpBy As Label
    Friend WithEvents grpTrendLabels As GroupBox
    Friend WithEvents lblMapVal As Label
    Friend WithEvents lblMape As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents lblRefField As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents lblTrendModel As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lblTrendFiles As Label
    Friend WithEvents Chart2 As DataVisualization.Charting.Chart

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents DataGridView1 As MyDataGridViewResults.MyDataGridViewResults
    Protected WithEvents Ribbon1 As Ribbon
    Friend WithEvents Mnu_FilterCondition As RibbonButton
    Friend WithEvents Mnu_AndOptions As RibbonButton
    Friend WithEvents Mnu_OROptions As RibbonButton
    Friend WithEvents MyPrintDocument As Printing.PrintDocument
    Friend WithEvents RP_Sampling As RibbonPanel
    Friend WithEvents MenuSampling As RibbonButton
    Friend WithEvents RP_EDIT As RibbonPanel
    Friend WithEvents RP_Reports As RibbonPanel
    Friend WithEvents Mnu_Print As RibbonButton
    Friend WithEvents MenuExcel As RibbonButton
    Friend WithEvents MenuCopy As RibbonButton
    Friend WithEvents MenuSelectAll As RibbonButton
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents lblRecords As ToolStripStatusLabel
    Friend WithEvents lblStat As ToolStripStatusLabel
    Friend WithEvents Mnu_Extract As RibbonButton
    Friend WithEvents Mnu_Excel_Chart As RibbonButton
    Friend WithEvents RibbonButton1 As RibbonButton
    Friend WithEvents RibbonButton2 As RibbonButton
    Friend WithEvents ClearFilter As RibbonButton
End Class
