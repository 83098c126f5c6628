' Addresses of the licence service pages (activation, surrender, re-activation, formatted system,
' updates). They are built from the setting My.Settings.DalleVexServer, which points at this machine.
Namespace DalleVex_Activation
    Public NotInheritable Class ServerUrls
        Private Sub New()
        End Sub

        Private Shared ReadOnly Property Base As String
            Get
                Return My.Settings.DalleVexServer.TrimEnd("/"c) & "/"
            End Get
        End Property

        Public Shared ReadOnly Property Activation As String
            Get
                Return Base & "Activation"
            End Get
        End Property

        Public Shared ReadOnly Property Surrender As String
            Get
                Return Base & "Surrender"
            End Get
        End Property

        Public Shared ReadOnly Property ReActivateSurrender As String
            Get
                Return Base & "ReActivateSurrender"
            End Get
        End Property

        Public Shared ReadOnly Property Formattedsystem As String
            Get
                Return Base & "Formattedsystem"
            End Get
        End Property

        Public Shared ReadOnly Property Updates As String
            Get
                Return Base & "Updates"
            End Get
        End Property
    End Class
End Namespace
