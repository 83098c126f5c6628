Partial Class Frm_Quarterly_Analysis_Result
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Cbo_LoadTab As System.Windows.Forms.ComboBox
End Class
