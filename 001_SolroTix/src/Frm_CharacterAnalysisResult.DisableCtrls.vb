' Hides four labels, the chart group box and the chart style, rotation, inclination and funnel
' controls by setting each one's Visible to False.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Math
Imports System.Drawing.Color

Partial Public Class Frm_CharacterAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only Visible changes, so the hidden controls keep their values and Enabled state.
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
