Namespace WinCAAT
''' <summary>
''' Carrier of the tray icon through which main() shows the licence-expiry balloon; the form
''' itself is never shown.
''' </summary>
Public Class Frm_Notify
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon

    Public Sub New()
        components = New System.ComponentModel.Container()
        NotifyIcon1 = New System.Windows.Forms.NotifyIcon(components)
        NotifyIcon1.Text = "WinCAAT"
        Me.Text = "WinCAAT"
        Me.ShowInTaskbar = False
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace
