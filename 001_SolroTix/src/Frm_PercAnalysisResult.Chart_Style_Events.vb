' Ties the form's label style, doughnut radius and drawing style lists and the Funnel1 control to
' ChartTypeCases, so each change reapplies chart settings through that one method.
Imports System.Windows.Forms.DataVisualization.Charting


Partial Public Class Frm_PercAnalysisResult
    Inherits Form


#Region "Events"
    ''' <summary>
    ''' ChartTypeCases takes no arguments, so whatever it applies must come from form state rather
    ''' than from this event.
    ''' </summary>
    Private Sub lstLabelStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstLabelStyle.SelectedIndexChanged
        ChartTypeCases()
    End Sub

    Private Sub LstDoughNutRadius_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LstDoughNutRadius.SelectedIndexChanged
        ChartTypeCases()
    End Sub
    Private Sub lstDrawingStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstDrawingStyle.SelectedIndexChanged
        ChartTypeCases()
    End Sub

    ''' <summary>
    ''' Funnel1 raises ValueChanged rather than a selection change, yet takes the same path as the
    ''' lists.
    ''' </summary>
    Private Sub Funnel1_ValueChanged(sender As Object, e As EventArgs) Handles Funnel1.ValueChanged
        ChartTypeCases()
    End Sub

    Private Sub Inclination_ValueChanged(sender As Object, e As EventArgs) Handles Inclination.ValueChanged

    End Sub

    Private Sub Rotation_ValueChanged(sender As Object, e As EventArgs) Handles Rotation.ValueChanged

    End Sub


#End Region



End Class
