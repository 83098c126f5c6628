Partial Class Frm_AgingAnalysisResult
    Inherits System.Windows.Forms.Form

    Friend WithEvents LabelXAxis As Label
    Friend WithEvents CboYAxis As System.Windows.Forms.ComboBox
    Friend WithEvents CboXAxis As System.Windows.Forms.ComboBox
    Friend WithEvents lstChartType As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Timer2 As Timer
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView11 As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label6 As Label
    Friend WithEvents Cbo_LoadTab As ComboBox
End Class
