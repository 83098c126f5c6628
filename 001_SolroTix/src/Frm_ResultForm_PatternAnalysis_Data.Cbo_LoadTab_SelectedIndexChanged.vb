Option Compare Text
Imports System.Data.OleDb
Partial Public Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form

    Private Sub Cbo_LoadTab_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbo_LoadTab.SelectedIndexChanged
        Try

            ' Option Compare Text makes this match case-insensitive. A null SelectedItem throws
            ' here, and the Catch shows the error message to the user.
            If Cbo_LoadTab.SelectedItem.ToString = "--None--" Then
                DisableCtrls()

                ' This branch never shows the charts again, and the Else branch never sets Visible
                ' here.
                Chart1.Visible = False
                Chart2.Visible = False
                Chart3.Visible = False
                Chart4.Visible = False
                Chart5.Visible = False
                Chart6.Visible = False

            Else
                ' Charts are set up before their view is refreshed.
                ChartInitialize()
                ModifyChartView()
            End If

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)

        End Try
    End Sub

End Class
