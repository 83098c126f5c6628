' Draws the chart side of the numeric analysis result form. Each chart-option control and the
' chart type list lead back to ChartTypeCases, which uses CurrentChart to find the chart of the
' view chosen in Cbo_LoadTab and redraws it with the shared helpers. Timer1_Tick runs on its own:
' while ChkRotate is checked and the chart type is Area or SplineArea, it turns that view's chart
' a further 3 degrees on each tick. The view names and the eleven charts are paired in the same
' order in CurrentChart, in the arrays passed to ShowOnlyChart and in the branches of Timer1_Tick,
' so all three must change together. Option Compare Text makes every = and Select Case string test
' here ignore case, so a view "strata-all" or a type "area" still matches.
Option Compare Text

Partial Public Class Frm_NumericAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Changing the label style, doughnut radius, drawing style or funnel value redraws the whole
    ''' chart of the current view through ChartTypeCases. That method reads all four controls again,
    ''' not only the one that changed.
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


    ''' <summary>
    ''' Funnel1.Value goes to ApplyChartType as a number. The three lists pass their SelectedItem
    ''' instead, which is Nothing until a choice is made.
    ''' </summary>
    Private Sub Funnel1_ValueChanged(sender As Object, e As EventArgs) Handles Funnel1.ValueChanged
        ChartTypeCases()
    End Sub

    Private Sub Inclination_ValueChanged(sender As Object, e As EventArgs) Handles Inclination.ValueChanged

    End Sub

    Private Sub Rotation_ValueChanged(sender As Object, e As EventArgs) Handles Rotation.ValueChanged

    End Sub

    ''' <summary>
    ''' Each tick turns only one chart, the one paired with the view in Cbo_LoadTab, and the other
    ''' ten keep their angles. With ChkRotate cleared, or with any chart type other than Area or
    ''' SplineArea, the tick changes nothing.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Views map to charts by position: Strata-All to Chart1, Strata-n to Chart n+1, and
        ' Statistics to Chart11. For example, Strata-3 turns Chart4. A view not listed here, such
        ' as "--None--", falls through every branch.
        If Cbo_LoadTab.SelectedItem.ToString = "Strata-All" Then
            If ChkRotate.Checked = True Then

                ' Both cases run the same step; any other type name leaves the angle as it is.
                Select Case lstChartType.Text
                    Case "Area"
                        ' The Catch is empty, so any exception from reading ChartAreas(0) or
                        ' setting Rotation is dropped and the tick ends quietly.
                        Try
                            ' The angle grows in steps of 3 only while it is at most 177, so it
                            ' never passes 180. From 171 it goes to 174, 177 and 180; on the next
                            ' tick 180 is above 177, so it wraps to -180. A starting angle such as
                            ' 178 skips straight to -180.
                            If Chart1.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart1.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                ' Wrapping to -180 instead of adding 3 keeps the value within -180
                                ' to 180, the range Area3DStyle.Rotation accepts. Since -180 and
                                ' 180 face the same way, the spin looks continuous.
                                Chart1.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch
                        End Try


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

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-1" Then
            ' Strata-1 drives Chart2, one chart on from its number, as CurrentChart pairs them.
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

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-2" Then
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-3" Then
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-4" Then
            ' Strata-4 drives Chart5.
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-5" Then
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-6" Then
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-7" Then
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-8" Then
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-9" Then
            ' Strata-9 drives Chart10, the highest numbered stratum.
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Statistics" Then
            ' Statistics is the last view and turns Chart11, the last chart in CurrentChart's
            ' list.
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
        ' The two arrays are parallel: the name at index i selects the chart at index i. A view
        ' inserted or renamed here must move its chart to match, and the same order has to hold in
        ' lstChartType_SelectedIndexChanged and in Timer1_Tick.
        Return ResultFormShared.ChartOfView(Cbo_LoadTab.SelectedItem, {"Strata-All", "Strata-1", "Strata-2", "Strata-3", "Strata-4", "Strata-5", "Strata-6", "Strata-7", "Strata-8", "Strata-9", "Statistics"},
                                            {Chart1, Chart2, Chart3, Chart4, Chart5, Chart6, Chart7, Chart8, Chart9, Chart10, Chart11})
    End Function

    ''' <summary>
    ''' Shows only the chart of the chosen view and the option controls the picked chart type
    ''' uses, then draws the chart with that type.
    ''' </summary>
    Private Sub lstChartType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstChartType.SelectedIndexChanged
        ' CurrentChart is passed even when it is Nothing, as for "--None--". The full array is
        ' passed alongside so every other chart is among those ShowOnlyChart handles.
        ResultFormShared.ShowOnlyChart(CurrentChart(), {Chart1, Chart2, Chart3, Chart4, Chart5, Chart6, Chart7, Chart8, Chart9, Chart10, Chart11})
        ' DisableCtrls runs first so that ShowChartOptions adjusts the controls from one starting
        ' state. ChartTypeCases runs last because it reads lstLabelStyle, LstDoughNutRadius,
        ' lstDrawingStyle and Funnel1 as they stand after that step.
        DisableCtrls()
        ' Only lstChartType.Text decides which of these labels and controls apply; the chosen view
        ' plays no part in this call.
        ResultFormShared.ShowChartOptions(lstChartType.Text, GrpChart, Label2, Label3, Label4, Label5, Rotation, Inclination,
                                          ChkRotate, CmdMagnify, lstLabelStyle, LstDoughNutRadius, lstDrawingStyle, Funnel1)
        ChartTypeCases()
    End Sub

    ''' <summary>
    ''' Draws the chart of the chosen view with the type picked in lstChartType, the X and Y
    ''' columns and the chart options.
    ''' </summary>
    Private Sub ChartTypeCases()
        ' CurrentChart gives Nothing for "--None--" or no selection. Leaving here before the
        ' cursor and progress bar change means there is nothing to restore.
        Dim Current As System.Windows.Forms.DataVisualization.Charting.Chart = CurrentChart()
        If Current Is Nothing Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        ' The wait cursor and progress bar bracket the redraw. EndProgressBar and the default
        ' cursor follow only once ApplyChartType returns.
        GlobalVariable1.STartProgressBar()
        ' title1 is passed whatever the view, and the X and Y columns come from CboXAxis and
        ' CboYAxis as chosen items. Switching the view therefore redraws with the axes and options
        ' already set.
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
        ' ExportTabGrids returns the names of the sheets it wrote, and each name goes into both
        ' lists, so every sheet queued for copying is also queued for deletion. Passing False here
        ' and True in Btn_Export_Click is the only difference between the two export paths.
        For Each SheetName As String In ResultFormShared.ExportTabGrids(TabControl1, False)
            AryClassifyFld.Add(SheetName)
            AryClassifyDel.Add(SheetName)
        Next
    End Sub

    ''' <summary>
    ''' Exports the grid of the tab on view to a new sheet named after the tab.
    ''' </summary>
    Private Sub Btn_Export_Click(sender As Object, e As EventArgs) Handles Btn_Export.Click
        ' The returned sheet names are dropped, so a sheet exported from the button is not added
        ' to AryClassifyFld or AryClassifyDel.
        ResultFormShared.ExportTabGrids(TabControl1, True)
    End Sub
End Class
