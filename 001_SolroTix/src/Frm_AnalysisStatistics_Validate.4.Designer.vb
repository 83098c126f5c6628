Partial Class Frm_AnalysisStatistics_Validate
    Inherits System.Windows.Forms.Form

End Class
