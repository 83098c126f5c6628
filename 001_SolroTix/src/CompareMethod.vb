' Many files import System.Windows.Forms.DataVisualization.Charting, whose CompareMethod then hides
' Microsoft.VisualBasic.CompareMethod; every use in the code means the latter (CompareMethod.Text
' for Replace / InStr / Split). A type of the root namespace is found before all imports.
Public NotInheritable Class CompareMethod
    Private Sub New()
    End Sub

    Public Const Binary As Microsoft.VisualBasic.CompareMethod = Microsoft.VisualBasic.CompareMethod.Binary
    Public Const Text As Microsoft.VisualBasic.CompareMethod = Microsoft.VisualBasic.CompareMethod.Text
End Class
