' Redraws and animates a set of eleven charts on a result form and exports its result grids to
' Excel sheets. Cbo_LoadTab picks a view, CurrentChart maps it to one of Chart1 to Chart11, and
' ChartTypeCases passes that chart to ResultFormShared.ApplyChartType with the chart type, the X
' and Y columns and the option values. Timer1_Tick keeps its own view-to-chart mapping and only
' ever changes Area3DStyle.Rotation. Exports go through ResultFormShared.ExportTabGrids, and the
' export of all grids also records each sheet name for the caller in AryClassifyFld and
' AryClassifyDel. Option Compare Text makes every string comparison here case-insensitive,
' including the Select Case tests on lstChartType.Text.
Option Compare Text

Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms

Partial Public Class Frm_AgingAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each option list and Funnel1 redraws through ChartTypeCases, which reads every option
    ''' afresh, so any single change rebuilds the whole chart with the current X and Y columns and
    ''' all current option values, not just the one that changed.
    ''' </summary>
    Private Sub lstLabelStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstLabelStyle.SelectedIndexChanged
        ChartTypeCases()
    End Sub
    Private Sub LstDoughNutRadius_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LstDoughNutRadius.SelectedIndexChanged
        ChartTypeCases()
    End Sub
    Private Sub lstDrawingStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstDrawingStyle.SelectedIndexChanged
        ChartTypeCases()
    End Sub
    Private Sub Funnel1_ValueChanged(sender As Object, e As EventArgs) Handles Funnel1.ValueChanged
        ChartTypeCases()
    End Sub
    ''' <summary>
    ''' Inclination and Rotation changes do nothing in these handlers; within this file the chart's
    ''' rotation is changed by Timer1_Tick while ChkRotate is checked.
    ''' </summary>
    Private Sub Inclination_ValueChanged(sender As Object, e As EventArgs) Handles Inclination.ValueChanged
    End Sub
    Private Sub Rotation_ValueChanged(sender As Object, e As EventArgs) Handles Rotation.ValueChanged
    End Sub
    ''' <summary>
    ''' Each tick turns the 3D view of the chosen view's chart by 3 degrees, but only while
    ''' ChkRotate is checked and the chart type is Area or SplineArea; other chart types are left
    ''' untouched. The view names and the Chart1 to Chart11 pairing here repeat the pairing in
    ''' CurrentChart, so a new view must be added in both places.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        ' SelectedItem.ToString is read outside any Try, so an item is expected to be selected
        ' whenever the timer runs; under Option Compare Text a value such as "agingrule-all" also
        ' matches.
        If Cbo_LoadTab.SelectedItem.ToString = "AgingRule-All" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        ' Any error from reading or setting the rotation, for example a chart with
                        ' no chart area at index 0, is swallowed, and the tick ends with the chart
                        ' unchanged.
                        Try
                            ' Area3DStyle.Rotation accepts values from -180 to 180, and this test
                            ' keeps the step inside that range. Starting at 174, the ticks give
                            ' 177, then 180; at 180 the test fails, so the next tick jumps to
                            ' -180, the same angle, and counting resumes at -177, -174. A start of
                            ' 178 or 179 also jumps straight to -180 instead of passing 180.
                            If Chart1.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart1.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart1.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch

                        End Try
                    ' SplineArea repeats the Area step exactly, so both area types spin the same
                    ' way and at the same speed.
                    Case "SplineArea"
                        Try
                            If Chart1.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart1.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart1.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch

                        End Try
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-1" Then
            ' AgingRule-1 drives Chart2. Each rule's chart number is one more than its rule
            ' number, because Chart1 belongs to AgingRule-All.
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart2.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart2.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart2.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch

                        End Try
                    Case "SplineArea"
                        Try
                            If Chart2.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart2.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart2.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch

                        End Try
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-2" Then
            ' The same rotate-and-wrap step follows for Chart3, and each later branch applies it
            ' to the next chart in turn.
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart3.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart3.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart3.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch

                        End Try
                    Case "SplineArea"
                        Try
                            If Chart3.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart3.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart3.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch

                        End Try
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-3" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart4.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart4.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart4.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch

                        End Try
                    Case "SplineArea"
                        Try
                            If Chart4.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart4.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart4.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch

                        End Try
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-4" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart5.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart5.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart5.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch

                        End Try
                    Case "SplineArea"
                        Try
                            If Chart5.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart5.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart5.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch

                        End Try
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-5" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart6.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart6.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart6.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch

                        End Try
                    Case "SplineArea"
                        Try
                            If Chart6.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart6.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart6.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch

                        End Try
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-6" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart7.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart7.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart7.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch

                        End Try
                    Case "SplineArea"
                        Try
                            If Chart7.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart7.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart7.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch

                        End Try
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-7" Then
            ' AgingRule-7 turns Chart8, keeping the offset of one between rule number and chart
            ' number.
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart8.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart8.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart8.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch

                        End Try
                    Case "SplineArea"
                        Try
                            If Chart8.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart8.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart8.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch

                        End Try
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-8" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart9.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart9.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart9.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch

                        End Try
                    Case "SplineArea"
                        Try
                            If Chart9.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart9.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart9.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch

                        End Try
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-9" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart10.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart10.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart10.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch

                        End Try
                    Case "SplineArea"
                        Try
                            If Chart10.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart10.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart10.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch

                        End Try
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' Statistics drives Chart11, the last chart. There is no Else branch, so any other
            ' view, such as "--None--", leaves every chart as it is.
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart11.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart11.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart11.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch

                        End Try
                    Case "SplineArea"
                        Try
                            If Chart11.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart11.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart11.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch

                        End Try
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' The chart of the view chosen in Cbo_LoadTab, as ChartInitialize builds it (views and charts
    ''' in the same order); Nothing for "--None--" or no selection.
    ''' </summary>
    Private Function CurrentChart() As System.Windows.Forms.DataVisualization.Charting.Chart
        ' The two arrays are a pair, position for position: the first view name goes with Chart1
        ' and the eleventh with Chart11. Reordering or extending one array without the other would
        ' tie a view to the wrong chart.
        Return ResultFormShared.ChartOfView(Cbo_LoadTab.SelectedItem, {"AgingRule-All", "AgingRule-1", "AgingRule-2", "AgingRule-3", "AgingRule-4", "AgingRule-5", "AgingRule-6", "AgingRule-7", "AgingRule-8", "AgingRule-9", "Statistics"},
                                            {Chart1, Chart2, Chart3, Chart4, Chart5, Chart6, Chart7, Chart8, Chart9, Chart10, Chart11})
    End Function

    ''' <summary>
    ''' Shows only the chart of the chosen view and the option controls the picked chart type
    ''' uses, then draws the chart with that type.
    ''' </summary>
    Private Sub lstChartType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstChartType.SelectedIndexChanged
        ' The chart for the chosen view is made visible first, and the others are hidden, so the
        ' redraw below affects the chart the user can see.
        ResultFormShared.ShowOnlyChart(CurrentChart(), {Chart1, Chart2, Chart3, Chart4, Chart5, Chart6, Chart7, Chart8, Chart9, Chart10, Chart11})
        DisableCtrls()
        ResultFormShared.ShowChartOptions(lstChartType.Text, GrpChart, Label2, Label3, Label4, Label5, Rotation, Inclination,
                                          ChkRotate, CmdMagnify, lstLabelStyle, LstDoughNutRadius, lstDrawingStyle, Funnel1)
        ' ChartTypeCases runs last, after the visible chart and the option controls for the new
        ' type have been set up, so it reads lstChartType.Text and the option lists as they stand
        ' after those calls.
        ChartTypeCases()
    End Sub

    ''' <summary>
    ''' Draws the chart of the chosen view with the type picked in lstChartType, the X and Y
    ''' columns and the chart options.
    ''' </summary>
    Private Sub ChartTypeCases()
        Dim Current As System.Windows.Forms.DataVisualization.Charting.Chart = CurrentChart()
        ' Returning here, before the cursor and progress bar change, means a view with no chart
        ' leaves both in their normal state, with nothing to reset.
        If Current Is Nothing Then Exit Sub
        ' The wait cursor and the progress bar wrap only the ApplyChartType call, and they are
        ' restored in the reverse order they were set.
        Me.Cursor = Cursors.WaitCursor
        GlobalVariable1.STartProgressBar()
        ' The selected items of the axis and option lists are passed as they stand, together with
        ' the current Funnel1 value, so ApplyChartType receives the full set of chart settings on
        ' every call.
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
        ' False asks ExportTabGrids for every tab's grid rather than only the tab on view, the
        ' reverse of Btn_Export_Click. Each returned name is a sheet that was written.
        For Each SheetName As String In ResultFormShared.ExportTabGrids(TabControl1, False)
            ' Each sheet name goes into both lists, so every sheet written here is one that the
            ' caller copies and later deletes. Calling this again adds the names a second time.
            AryClassifyFld.Add(SheetName)
            AryClassifyDel.Add(SheetName)
        Next
    End Sub

    ''' <summary>
    ''' Exports the grid of the tab on view to a new sheet named after the tab.
    ''' </summary>
    Private Sub Btn_Export_Click(sender As Object, e As EventArgs) Handles Btn_Export.Click
        ' The returned sheet names are ignored, so a sheet made by this button is not added to
        ' AryClassifyFld or AryClassifyDel and is not part of the caller's copy-and-delete set.
        ResultFormShared.ExportTabGrids(TabControl1, True)
    End Sub
End Class
