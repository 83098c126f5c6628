''' <summary>
''' Declares a class with no members or behaviour in its body.
''' </summary>
Public Class Frm_ErrorFields

End Class
