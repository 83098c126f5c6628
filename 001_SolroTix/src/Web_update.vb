' Where the update balloon of the ribbon takes the patch setups from: Ribbon1 sets the folder
' address and then reads it back to build the download address.
Public NotInheritable Class Web_update
    Private Sub New()
    End Sub

    Public Shared Downuri As String
End Class
