Partial Public Class Frm_ExtractColumns
    Inherits System.Windows.Forms.Form

End Class
