Option Compare Text

Partial Public Class Frm_NumericAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All four option handlers share ChartTypeCases, so a change to how the chart is redrawn
    ''' belongs there rather than in each handler.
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
    ''' ValueChanged fires on every step of Funnel1, so each step triggers its own redraw.
    ''' </summary>
    Private Sub Funnel1_ValueChanged(sender As Object, e As EventArgs) Handles Funnel1.ValueChanged
        ChartTypeCases()
    End Sub

    Private Sub Inclination_ValueChanged(sender As Object, e As EventArgs) Handles Inclination.ValueChanged

    End Sub

    Private Sub Rotation_ValueChanged(sender As Object, e As EventArgs) Handles Rotation.ValueChanged

    End Sub

    ''' <summary>
    ''' Each tick turns only the chart on the selected tab, by 3 degrees. Charts on other tabs keep
    ''' their angle until their tab is chosen again.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Tabs map to charts one number higher: Strata-All uses Chart1, Strata-N uses Chart N+1,
        ' and Statistics uses Chart11. Under Option Compare Text these name matches ignore case.
        If Cbo_LoadTab.SelectedItem.ToString = "Strata-All" Then
            ' The box is read on every tick, so clearing it stops the turning at once while the
            ' timer keeps firing. Checking it again resumes from the current angle.
            If ChkRotate.Checked = True Then

                ' Only Area and SplineArea charts turn. Any other chart type text leaves the chart
                ' unchanged on this tick.
                Select Case lstChartType.Text
                    Case "Area"
                        ' If the chart has no chart area, ChartAreas(0) throws and the error is
                        ' dropped, so that tick changes nothing.
                        Try
                            ' Area3DStyle.Rotation only accepts -180 to 180, so any angle above
                            ' 177 wraps instead of adding 3. For example, 178 plus 3 would be 181,
                            ' which is out of range.
                            If Chart1.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart1.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                ' -180 and 180 face the same way, so the wrap shows no jump. From
                                ' -180, 120 ticks of 3 degrees reach 180 and the next tick wraps,
                                ' so one full turn takes 121 ticks.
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
End Class
