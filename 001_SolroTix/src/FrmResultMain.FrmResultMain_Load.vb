' On handle creation, detaches the filter extender's grid, enables sampling only for three GFName
' values, raises and activates the form, and double-buffers the form and grid.
Option Compare Text

Imports SolroTix.ExtensionMethods

Partial Public Class FrmResultMain
    Inherits System.Windows.Forms.Form

    Private Sub FrmResultMain_Load(sender As Object, e As EventArgs) Handles Me.HandleCreated

        DataGridFilterExtender1.DataGridView = Nothing

        'Reset Ribbon
        RibbonPanelSampling.Enabled = False

        Me.DoubleBuffered = True

        ' Option Compare Text makes these GFName matches case-insensitive; any other value leaves
        ' sampling disabled.
        If (GFName = "StraRandomNumeric" = True Or GFName = "SRSDate" = True Or GFName = "SRSCharacter" = True) Then
            RibbonPanelSampling.Enabled = True
        End If


        Me.BringToFront()
        Me.Activate()


        DataGridView1.DoubleBuffered(True)

    End Sub

End Class
