' Drives the chart views of the cluster analysis result form. Cbo_LoadTab picks one of eleven
' views, each bound to one of Chart1 through Chart11, and lstChartType, the option lists and
' Funnel1 decide how that view's chart is drawn. Every redraw goes through ChartTypeCases, which
' resolves the chart with CurrentChart and passes the drawing to ResultFormShared. Timer1_Tick
' spins the chosen chart's 3D view while ChkRotate is checked and the type is Area or SplineArea.
' The export methods write result grids to worksheets, and the bulk export also records the sheet
' names in AryClassifyFld and AryClassifyDel.
Option Compare Text

Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Frm_ClusterAnalysisResult
    Inherits System.Windows.Forms.Form

#Region " Charting Objects  : Charts "
#End Region

    ''' <summary>
    ''' Option Compare Text makes every string = and Select Case test in this file case-insensitive,
    ''' so "cluster-1" or "area" match as well. Each option list and Funnel1 redraws through
    ''' ChartTypeCases, so a change shows at once on the current view's chart; ApplyChartType
    ''' receives all options every time, not only the changed one.
    ''' </summary>
    Private Sub lstLabelStyle_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstLabelStyle.SelectedIndexChanged
        ChartTypeCases()
    End Sub

    Private Sub LstDoughNutRadius_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles LstDoughNutRadius.SelectedIndexChanged
        ChartTypeCases()
    End Sub

    Private Sub lstDrawingStyle_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstDrawingStyle.SelectedIndexChanged
        ChartTypeCases()
    End Sub

    Private Sub Funnel1_ValueChanged(sender As System.Object, e As System.EventArgs) Handles Funnel1.ValueChanged
        ChartTypeCases()
    End Sub

    Private Sub Inclination_ValueChanged(sender As System.Object, e As System.EventArgs) Handles Inclination.ValueChanged

    End Sub

    Private Sub Rotation_ValueChanged(sender As System.Object, e As System.EventArgs) Handles Rotation.ValueChanged

    End Sub

    ''' <summary>
    ''' Runs once per tick and rotates at most one chart, the one of the view chosen in Cbo_LoadTab,
    ''' and only while ChkRotate is checked and lstChartType names Area or SplineArea. Any other
    ''' chart type, or an unchecked box, leaves the angle unchanged. How fast the chart spins
    ''' depends on the timer's interval, since each tick adds a fixed 3 degrees.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As System.EventArgs) Handles Timer1.Tick

        ' Views map to charts with an offset of one: "Cluster-All" drives Chart1, "Cluster-N"
        ' drives Chart(N+1), and "Statistics" drives Chart11. This is the same order CurrentChart
        ' uses, and the two must be kept in step.
        If Cbo_LoadTab.SelectedItem.ToString = "Cluster-All" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        ' The Try swallows any error from reading or setting the angle, such as a
                        ' chart with no ChartAreas, where ChartAreas(0) throws. The tick then ends
                        ' quietly for this view, and the timer keeps running.
                        Try
                            ' Area3DStyle.Rotation accepts only -180 to 180. With a step of 3, any
                            ' angle up to 177 can still move forward, and 177 becomes exactly 180.
                            ' On the next tick 180 fails this test and wraps to -180, which is the
                            ' same view angle, so the spin continues without a jump.
                            If Chart1.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart1.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart1.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch : End Try
                    ' Same rotation as the Area case. SplineArea is listed separately because
                    ' Select Case needs each type named, and any other chart type falls out with
                    ' no change.
                    Case "SplineArea"
                        Try
                            If Chart1.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart1.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart1.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch : End Try
                End Select
            End If
            ' The Exit Sub after each matched view stops the later branches from testing
            ' Cbo_LoadTab again. Since the views are mutually exclusive, the exits change no
            ' result; they only end the tick early.
            Exit Sub
        End If

        ' Each of the following blocks repeats the Cluster-All logic for one view's chart. A
        ' change to the step or to the wrap limit must be made in all eleven blocks, or the views
        ' will spin differently.
        If Cbo_LoadTab.SelectedItem.ToString = "Cluster-1" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart2.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart2.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart2.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch : End Try
                    Case "SplineArea"
                        Try
                            If Chart2.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart2.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart2.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch : End Try
                End Select
            End If
            Exit Sub
        End If

        If Cbo_LoadTab.SelectedItem.ToString = "Cluster-2" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart3.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart3.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart3.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch : End Try
                    Case "SplineArea"
                        Try
                            If Chart3.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart3.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart3.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch : End Try
                End Select
            End If
            Exit Sub
        End If

        If Cbo_LoadTab.SelectedItem.ToString = "Cluster-3" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart4.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart4.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart4.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch : End Try
                    Case "SplineArea"
                        Try
                            If Chart4.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart4.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart4.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch : End Try
                End Select
            End If
            Exit Sub
        End If

        If Cbo_LoadTab.SelectedItem.ToString = "Cluster-4" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart5.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart5.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart5.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch : End Try
                    Case "SplineArea"
                        Try
                            If Chart5.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart5.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart5.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch : End Try
                End Select
            End If
            Exit Sub
        End If

        If Cbo_LoadTab.SelectedItem.ToString = "Cluster-5" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart6.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart6.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart6.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch : End Try
                    Case "SplineArea"
                        Try
                            If Chart6.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart6.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart6.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch : End Try
                End Select
            End If
            Exit Sub
        End If

        If Cbo_LoadTab.SelectedItem.ToString = "Cluster-6" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart7.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart7.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart7.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch : End Try
                    Case "SplineArea"
                        Try
                            If Chart7.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart7.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart7.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch : End Try
                End Select
            End If
            Exit Sub
        End If

        If Cbo_LoadTab.SelectedItem.ToString = "Cluster-7" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart8.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart8.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart8.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch : End Try
                    Case "SplineArea"
                        Try
                            If Chart8.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart8.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart8.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch : End Try
                End Select
            End If
            Exit Sub
        End If

        If Cbo_LoadTab.SelectedItem.ToString = "Cluster-8" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart9.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart9.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart9.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch : End Try
                    Case "SplineArea"
                        Try
                            If Chart9.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart9.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart9.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch : End Try
                End Select
            End If
            Exit Sub
        End If

        If Cbo_LoadTab.SelectedItem.ToString = "Cluster-9" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart10.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart10.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart10.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch : End Try
                    Case "SplineArea"
                        Try
                            If Chart10.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart10.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart10.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch : End Try
                End Select
            End If
            Exit Sub
        End If

        ' Last view checked. A selection that matches none of the eleven names, such as
        ' "--None--", falls through every block, and no chart is rotated.
        If Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart11.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart11.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart11.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch : End Try
                    Case "SplineArea"
                        Try
                            If Chart11.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart11.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart11.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch : End Try
                End Select
            End If
            Exit Sub
        End If
    End Sub


    ''' <summary>
    ''' The chart of the view chosen in Cbo_LoadTab, as ChartInitialize builds it (views and charts
    ''' in the same order); Nothing for "--None--" or no selection.
    ''' </summary>
    Private Function CurrentChart() As System.Windows.Forms.DataVisualization.Charting.Chart
        ' ChartOfView matches the selection against the first array and returns the chart at the
        ' same position in the second. Both arrays must keep the same length and order, and they
        ' must match the view-to-chart pairing that Timer1_Tick hard-codes.
        Return ResultFormShared.ChartOfView(Cbo_LoadTab.SelectedItem, {"Cluster-All", "Cluster-1", "Cluster-2", "Cluster-3", "Cluster-4", "Cluster-5", "Cluster-6", "Cluster-7", "Cluster-8", "Cluster-9", "Statistics"},
                                            {Chart1, Chart2, Chart3, Chart4, Chart5, Chart6, Chart7, Chart8, Chart9, Chart10, Chart11})
    End Function

    ''' <summary>
    ''' Shows only the chart of the chosen view and the option controls the picked chart type
    ''' uses, then draws the chart with that type.
    ''' </summary>
    Private Sub lstChartType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstChartType.SelectedIndexChanged
        ' The same list of eleven charts is passed here so that ShowOnlyChart can hide all but the
        ' current one. If CurrentChart returns Nothing, the result depends on ShowOnlyChart.
        ResultFormShared.ShowOnlyChart(CurrentChart(), {Chart1, Chart2, Chart3, Chart4, Chart5, Chart6, Chart7, Chart8, Chart9, Chart10, Chart11})
        ' DisableCtrls runs before ShowChartOptions, so the option controls set up for the new
        ' type are the last ones applied and are not reset afterwards.
        DisableCtrls()
        ResultFormShared.ShowChartOptions(lstChartType.Text, GrpChart, Label2, Label3, Label4, Label5, Rotation, Inclination,
                                          ChkRotate, CmdMagnify, lstLabelStyle, LstDoughNutRadius, lstDrawingStyle, Funnel1)
        ' Drawing comes last, after the chart and its option controls are shown, so the chart is
        ' drawn with the option values now in place.
        ChartTypeCases()
    End Sub

    ''' <summary>
    ''' Draws the chart of the chosen view with the type picked in lstChartType, the X and Y
    ''' columns and the chart options.
    ''' </summary>
    Private Sub ChartTypeCases()
        Dim Current As System.Windows.Forms.DataVisualization.Charting.Chart = CurrentChart()
        ' When no view is chosen, the method returns before the cursor or the progress bar is
        ' touched, so neither is left in its busy state.
        If Current Is Nothing Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        ' The cursor and the progress bar bracket only the ApplyChartType call. They are reset
        ' just after it returns, so they show busy for exactly the drawing step.
        GlobalVariable1.STartProgressBar()
        ' The X and Y columns and the option lists are passed as their selected items, which can
        ' be Nothing when no item is picked; how such values are handled depends on
        ' ApplyChartType.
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
        ' False, unlike the True in Btn_Export_Click, makes ExportTabGrids write every tab's grid
        ' that has rows, not only the tab on view. The loop walks the sheet names it returns.
        For Each SheetName As String In ResultFormShared.ExportTabGrids(TabControl1, False)
            ' Each name goes into both lists in the order ExportTabGrids returns them, so the two
            ' lists stay the same length and hold the same names for the caller to copy and then
            ' delete.
            AryClassifyFld.Add(SheetName)
            AryClassifyDel.Add(SheetName)
        Next
    End Sub

    ''' <summary>
    ''' Exports the grid of the tab on view to a new sheet named after the tab.
    ''' </summary>
    Private Sub Btn_Export_Click(sender As Object, e As EventArgs) Handles Btn_Export.Click
        ' The returned sheet names are discarded here, so sheets made by this button are not added
        ' to AryClassifyFld or AryClassifyDel.
        ResultFormShared.ExportTabGrids(TabControl1, True)
    End Sub
End Class
