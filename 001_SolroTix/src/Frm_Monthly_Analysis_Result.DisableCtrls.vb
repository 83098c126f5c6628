' Hides four labels, the chart group box and seven chart option controls on this form by setting
' Visible to False.
Partial Public Class Frm_Monthly_Analysis_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only Visible changes: each control stays enabled and keeps its current value.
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

End Class
