<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Analysis_Pattern
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' A class-level Dim is a Private field. It stays Nothing until assigned, so any reader must
    ''' handle Nothing.
    ''' </summary>
    Dim Cp As String
End Class
