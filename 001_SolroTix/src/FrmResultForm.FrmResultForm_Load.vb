' Prepares the result form on load by styling it, clearing QryString, adding handlers and enabling
' sampling only for some GFName values, and keeps the ribbon as wide as the form on resize.
Option Compare Text

Partial Public Class FrmResultForm
    Inherits System.Windows.Forms.Form

    Private Sub FrmResultForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalVariable1.Stylize(Me)

        DataGridView1.AllowUserToOrderColumns = True

        Me.SuspendLayout()

        QryString = Nothing
        AddMyHandlers()

        RibbonPanelSampling.Enabled = False
        DoubleBuffered = True
        ' Option Compare Text makes these matches ignore case; any other GFName leaves sampling
        ' disabled.
        If GlobalVariable1.GFName = "StraRandomNumeric" Or GlobalVariable1.GFName = "SRSDate" Or GlobalVariable1.GFName = "SRSCharacter" Then
            RibbonPanelSampling.Enabled = True
        End If

        Me.ResumeLayout()
    End Sub

    Private Sub FrmResultForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Ribbon1.Width = Me.Width
    End Sub

End Class
