' Stands in for the balloon-tip helper library (Balloon.NotifyIconBalloon) that Ribbon1 declares a field of.
' The add-in calls none of its members, so the type alone is here.
Namespace Balloon
    Public Class NotifyIconBalloon
    End Class
End Namespace
