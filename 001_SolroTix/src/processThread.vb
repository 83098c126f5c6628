' The files call the maker's wait window bare as processThread.Show/Close, but many also import
' System.Diagnostics, whose ProcessThread a file-level import finds before any project-level import.
' A type of the root namespace is found before all imports, so this one takes the bare name and
' hands the call to the wait window (stubs/PF).
Public NotInheritable Class processThread
    Private Sub New()
    End Sub

    Public Shared Sub Show(msg As String)
        Global.WINCER_PF.processThread.Show(msg)
    End Sub

    Public Shared Sub Close()
        Global.WINCER_PF.processThread.Close()
    End Sub
End Class
