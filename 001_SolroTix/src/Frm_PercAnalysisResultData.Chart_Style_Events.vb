' Handles changes to the chart-style controls on the percentage analysis result form. The label
' style, doughnut radius and drawing style lists, and the Funnel1 value, each call the shared
' ChartTypeCases routine, so a change in any of them goes through one path.
Imports System.IO, System.Text
Imports eCAAT.MultiNationalizationClass
Imports ExpandableGridView
Imports System.Data.OleDb

Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

#Region "Chart Style"
    ''' <summary>
    ''' No sender or event data is passed on, so ChartTypeCases must read the control values itself.
    ''' </summary>
    Private Sub lstLabelStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstLabelStyle.SelectedIndexChanged
        ChartTypeCases()
    End Sub
    Private Sub LstDoughNutRadius_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstDoughNutRadius.SelectedIndexChanged
        ChartTypeCases()
    End Sub
    Private Sub lstDrawingStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDrawingStyle.SelectedIndexChanged
        ChartTypeCases()
    End Sub
    ''' <summary>
    ''' Each ValueChanged event triggers a full ChartTypeCases call.
    ''' </summary>
    Private Sub Funnel1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Funnel1.ValueChanged
        ChartTypeCases()
    End Sub
    Private Sub Inclination_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Inclination.ValueChanged
    End Sub
    Private Sub Rotation_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rotation.ValueChanged
    End Sub
  
#End Region

  
 

End Class
