' Part of the Frm_PercAnalysisResult form that hides a fixed set of labels, the chart group, the
' style and radius lists and the rotation and funnel controls, so the user can neither see nor use
' them.
Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form

    ' ==============================================================================================================
    '  ===== Disable certain controls so that they cannot be accessed at all by the user ==========================
    '  ==============================================================================================================
    Private Sub DisableCtrls()
        ' Setting Visible to False hides a control instead of greying it out, so a hidden control
        ' also stops taking input.
        Me.Label2.Visible = False
        Me.Label3.Visible = False
        Me.Label4.Visible = False
        Me.Label5.Visible = False

        Me.GrpChart.Visible = False
        Me.lstLabelStyle.Visible = False
        Me.LstDoughNutRadius.Visible = False
        Me.lstDrawingStyle.Visible = False

        ' Each of these assignments is independent of the others, so their order does not matter.
        Me.ChkRotate.Visible = False
        Me.Inclination.Visible = False
        Me.Rotation.Visible = False
        Me.Funnel1.Visible = False
    End Sub

End Class
