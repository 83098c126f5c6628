Partial Class Frm_DateAnalysisResult
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LabelYAxis As System.Windows.Forms.Label
    Friend WithEvents LabelXAxis As System.Windows.Forms.Label
    Friend WithEvents CboYAxis As System.Windows.Forms.ComboBox
    Friend WithEvents CboXAxis As System.Windows.Forms.ComboBox
    Friend WithEvents lstChartType As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Btn_Excel_Chart As System.Windows.Forms.Button
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents DataGridView11 As DataGridView
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
    Friend WithEvents Column5 As DataGridViewTextBoxColumn
    Friend WithEvents Label6 As Label
    Friend WithEvents Cbo_LoadTab As ComboBox
End Class
