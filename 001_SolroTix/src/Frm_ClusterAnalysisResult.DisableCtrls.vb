' Hides a fixed set of this form's labels, chart group, chart-style lists, rotation and
' inclination controls, and Funnel1.
Imports System.Windows.Forms.DataVisualization.Charting
Imports WINCER_PF.myFunctions
Partial Class Frm_ClusterAnalysisResult
    Inherits System.Windows.Forms.Form

#Region "Functions"
    ''' <summary>
    ''' Only sets Visible to False; Enabled is left unchanged, so these controls are hidden rather
    ''' than disabled.
    ''' </summary>
    Private Sub DisableCtrls()
        Label2.Visible = False
        Label3.Visible = False
        Label4.Visible = False
        Label5.Visible = False
        GrpChart.Visible = False
        lstLabelStyle.Visible = False
        LstDoughNutRadius.Visible = False
        lstDrawingStyle.Visible = False
        ChkRotate.Visible = False
        Inclination.Visible = False
        Rotation.Visible = False
        Funnel1.Visible = False
    End Sub

#End Region
End Class
