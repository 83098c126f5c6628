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


    ''' <summary>
    ''' The chart of the view chosen in Cbo_LoadTab, as ChartInitialize builds it (views and charts
    ''' in the same order); Nothing for "--None--" or no selection.
    ''' </summary>
    Private Function CurrentChart() As System.Windows.Forms.DataVisualization.Charting.Chart
        Return ResultFormShared.ChartOfView(Cbo_LoadTab.SelectedItem, {"All", "Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec", "Statistics"},
                                            {Chart1, Chart2, Chart3, Chart4, Chart5, Chart6, Chart7, Chart8, Chart9, Chart10, Chart11, Chart12, Chart13, Chart14})
    End Function

    ''' <summary>
    ''' Shows only the chart of the chosen view and the option controls the picked chart type
    ''' uses, then draws the chart with that type.
    ''' </summary>
    Private Sub lstChartType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstChartType.SelectedIndexChanged
        ResultFormShared.ShowOnlyChart(CurrentChart(), {Chart1, Chart2, Chart3, Chart4, Chart5, Chart6, Chart7, Chart8, Chart9, Chart10, Chart11, Chart12, Chart13, Chart14})
        DisableCtrls()
        ResultFormShared.ShowChartOptions(lstChartType.Text, GrpChart, Label2, Label3, Label4, Label5, Rotation, Inclination,
                                          ChkRotate, CmdMagnify, lstLabelStyle, LstDoughNutRadius, lstDrawingStyle, Funnel1)
        ChartTypeCases()
    End Sub

    ''' <summary>
    ''' Draws the chart of the chosen view with the type picked in lstChartType, the X and Y
    ''' columns and the chart options.
    ''' </summary>
    Private Sub ChartTypeCases()
        Dim Current As System.Windows.Forms.DataVisualization.Charting.Chart = CurrentChart()
        If Current Is Nothing Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        GlobalVariable1.STartProgressBar()
        ResultFormShared.ApplyChartType(Current, title1, lstChartType.Text, CboXAxis.SelectedItem, CboYAxis.SelectedItem,
                                        lstLabelStyle.SelectedItem, LstDoughNutRadius.SelectedItem, lstDrawingStyle.SelectedItem, Funnel1.Value)
        GlobalVariable1.EndProgressBar()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes every result grid that has rows to a sheet of its own, named after its tab, and
    ''' lists the sheets in AryClassifyFld and AryClassifyDel, which the calling analysis copies to
    ''' a new workbook and then deletes.
    ''' </summary>
    Public Sub ExportToExcel()
        For Each SheetName As String In ResultFormShared.ExportTabGrids(TabControl1, False)
            AryClassifyFld.Add(SheetName)
            AryClassifyDel.Add(SheetName)
        Next
    End Sub
End Class
