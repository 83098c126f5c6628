' Hides the form's charting controls by setting each one's Visible to False.
Partial Public Class Frm_NumericAnalysisResult
    Inherits System.Windows.Forms.Form

#Region "8.Charting"
    ''' <summary>
    ''' Only visibility changes: Enabled is never set, and the list selections and rotation settings
    ''' keep their values.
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
