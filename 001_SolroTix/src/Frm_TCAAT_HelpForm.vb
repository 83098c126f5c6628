''' <summary>
''' Opens the help file path held in GlobalVariable1, in contents or search view as a shared flag
''' selects; the Load handler does nothing.
''' </summary>
Public Class Frm_TCAAT_HelpForm

    Public Sub TCAATHelpFileLoad()
        Try

            ' Value 1 opens contents and 2 opens search; any other value shows nothing.
            If GlobalVariable1.gReHelpVal = 1 Then
                Help.ShowHelp(Me, GlobalVariable1.TCAAT_gReHelpFile, HelpNavigator.TableOfContents, "")
            ElseIf GlobalVariable1.gReHelpVal = 2 Then
                Help.ShowHelp(Me, GlobalVariable1.TCAAT_gReHelpFile, HelpNavigator.Find, "")
            End If
        Catch ex As Exception
            ' Errors are shown to the user instead of being rethrown.
            MessageBox.Show(ex.Message, "Help", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Frm_TCAAT_HelpForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
