Partial Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form

End Class
