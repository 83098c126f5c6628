Partial Class Frm_ExceptionReport
    Inherits System.Windows.Forms.Form

End Class
