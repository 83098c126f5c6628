Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting

Imports System.Drawing.Printing


Imports System.Math
Imports itextsharp.text
Imports itextsharp.text.pdf
Imports iTextSharp.text.html



Partial Public Class Frm_Monthly_Analysis_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A new label style shows only after the chart is redrawn, so each selection change calls
    ''' ChartTypeCases.
    ''' </summary>
    Private Sub lstLabelStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstLabelStyle.SelectedIndexChanged

        ChartTypeCases()

    End Sub

    ''' <summary>
    ''' The doughnut radius also redraws through ChartTypeCases, the same as the other chart
    ''' settings.
    ''' </summary>
    Private Sub LstDoughNutRadius_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LstDoughNutRadius.SelectedIndexChanged
        ChartTypeCases()
    End Sub

    ''' <summary>
    ''' The chosen drawing style shows only after the chart is redrawn.
    ''' </summary>
    Private Sub lstDrawingStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstDrawingStyle.SelectedIndexChanged
        'Whats This Drawing Style Property
        'In This Property, there are two different drawing styles/effects for the colrs of the data points.

        'Default SimpleEmboss - The default simple emboss style applies both a gradient and emboss effects to the data points.

        'The Default SimpleEmboss Style - Gives the data points a three-dimensional appearance.

        'Cylinder - The cylinder effect applies a cylinder effect to the data points.

        ChartTypeCases()
    End Sub

    ''' <summary>
    ''' Fires on every change of the value, so each step of Funnel1 redraws the whole chart.
    ''' </summary>
    Private Sub Funnel1_ValueChanged(sender As Object, e As EventArgs) Handles Funnel1.ValueChanged
        ChartTypeCases()
    End Sub

    Private Sub Inclination_ValueChanged(sender As Object, e As EventArgs) Handles Inclination.ValueChanged
    End Sub

    Private Sub Rotation_ValueChanged(sender As Object, e As EventArgs) Handles Rotation.ValueChanged
    End Sub

End Class
