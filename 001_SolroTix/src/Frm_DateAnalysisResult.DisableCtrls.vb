' Hides four labels, the chart group, the style and radius lists, the rotate, inclination and
' rotation controls, and Funnel1.
Partial Public Class Frm_DateAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only Visible changes; Enabled and the controls' values stay as they were.
    ''' </summary>
    Private Sub DisableCtrls()

        Me.Label2.Visible = False
        Me.Label3.Visible = False
        Me.Label4.Visible = False
        Me.Label5.Visible = False
        Me.GrpChart.Visible = False
        Me.lstLabelStyle.Visible = False
        Me.LstDoughNutRadius.Visible = False
        Me.lstDrawingStyle.Visible = False
        Me.ChkRotate.Visible = False
        Me.Inclination.Visible = False
        Me.Rotation.Visible = False
        Me.Funnel1.Visible = False

    End Sub
End Class
