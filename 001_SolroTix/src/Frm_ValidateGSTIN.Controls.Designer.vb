Partial Class Frm_ValidateGSTIN
    Inherits System.Windows.Forms.Form

    Friend WithEvents Chk_TrimAndCleanColumns As System.Windows.Forms.CheckBox
End Class
