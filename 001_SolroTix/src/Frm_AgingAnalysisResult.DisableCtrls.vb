' Adds to the form a DisableCtrls routine that hides twelve controls by setting Visible to False:
' Label2 to Label5, GrpChart, the label-style, doughnut-radius and drawing-style lists, ChkRotate,
' Inclination, Rotation and Funnel1.
Partial Public Class Frm_AgingAnalysisResult
    Inherits System.Windows.Forms.Form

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

End Class
