Option Compare Text

Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Frm_CharacterAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The label, doughnut, drawing and funnel options all funnel into the same ChartTypeCases
    ''' call, so a change to any one of them rebuilds the chart with every current option.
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
    ''' Every change in value redraws the chart, including each step of the spinner.
    ''' </summary>
    Private Sub Funnel1_ValueChanged(sender As Object, e As EventArgs) Handles Funnel1.ValueChanged
        ChartTypeCases()
    End Sub

    Private Sub Inclination_ValueChanged(sender As Object, e As EventArgs) Handles Inclination.ValueChanged

    End Sub

    Private Sub Rotation_ValueChanged(sender As Object, e As EventArgs) Handles Rotation.ValueChanged

    End Sub
    ''' <summary>
    ''' Turns the first chart area of the chart behind the selected tab by three degrees per tick,
    ''' but only while ChkRotate is checked and the chart type is Area or SplineArea. A full turn
    ''' takes 360 / 3 = 120 ticks, so the spin speed depends only on the timer interval.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        ' This needs a selected item, because SelectedItem.ToString() runs outside any Try and
        ' fails when nothing is selected. Option Compare Text makes these tab-name comparisons
        ' case-insensitive.
        If Cbo_LoadTab.SelectedItem.ToString() = "CharStrata-All" Then

            ' The check box is read again on every tick, so unchecking it stops the spin at the
            ' current angle and checking it resumes from there.
            If ChkRotate.Checked = True Then

                ' Only these two chart types rotate, and every other type is left alone even with
                ' rotation on. Option Compare Text also makes these Case labels match regardless
                ' of case.
                Select Case lstChartType.Text

                    Case "Area"

                        ' Any exception is discarded, so a failing tick leaves the angle unchanged
                        ' and the timer keeps firing.
                        Try

                            ' Area3DStyle.Rotation accepts only -180 to 180, and the bound 177
                            ' keeps the next step inside that range. For example, 177 + 3 = 180 is
                            ' still allowed. On the following tick 180 fails the test and the
                            ' angle wraps to -180, so it never exceeds 180.
                            If (Chart1.ChartAreas(0).Area3DStyle.Rotation <= 177) Then

                                Chart1.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else

                                ' Starting again at -180 and climbing by 3 passes through -177,
                                ' -174 and so on up to 180, so every later tick stays on the same
                                ' three-degree steps.
                                Chart1.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If

                        Catch

                        End Try

                    ' This uses the same step and wrap rule as Area, so both types spin at the
                    ' same rate.
                    Case "SplineArea"

                        Try

                            If (Chart1.ChartAreas(0).Area3DStyle.Rotation <= 177) Then

                                Chart1.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else
                                Chart1.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If


                        Catch
                        End Try

                End Select

            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "CharStrata-1" Then

            ' The tab numbers are offset by one from the chart numbers, so "CharStrata-1" drives
            ' Chart2 and not Chart1.
            If ChkRotate.Checked = True Then

                Select Case lstChartType.Text

                    Case "Area"

                        Try

                            If (Chart2.ChartAreas(0).Area3DStyle.Rotation <= 177) Then

                                Chart2.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else

                                Chart2.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If

                        Catch

                        End Try

                    Case "SplineArea"

                        Try

                            If (Chart2.ChartAreas(0).Area3DStyle.Rotation <= 177) Then

                                Chart2.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else
                                Chart2.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If


                        Catch
                        End Try

                End Select

            End If


        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "CharStrata-2" Then

            If ChkRotate.Checked = True Then

                Select Case lstChartType.Text

                    Case "Area"

                        Try

                            If (Chart3.ChartAreas(0).Area3DStyle.Rotation <= 177) Then

                                Chart3.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else

                                Chart3.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If

                        Catch

                        End Try

                    Case "SplineArea"

                        Try

                            If (Chart3.ChartAreas(0).Area3DStyle.Rotation <= 177) Then

                                Chart3.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else
                                Chart3.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If


                        Catch
                        End Try

                End Select

            End If


        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "CharStrata-3" Then

            If ChkRotate.Checked = True Then

                Select Case lstChartType.Text

                    Case "Area"

                        Try

                            If (Chart4.ChartAreas(0).Area3DStyle.Rotation <= 177) Then

                                Chart4.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else

                                Chart4.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If

                        Catch

                        End Try

                    Case "SplineArea"

                        Try

                            If (Chart4.ChartAreas(0).Area3DStyle.Rotation <= 177) Then

                                Chart4.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else
                                Chart4.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If


                        Catch
                        End Try

                End Select

            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "CharStrata-4" Then

            If ChkRotate.Checked = True Then

                Select Case lstChartType.Text

                    Case "Area"

                        Try

                            If (Chart5.ChartAreas(0).Area3DStyle.Rotation <= 177) Then

                                Chart5.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else

                                Chart5.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If

                        Catch

                        End Try

                    Case "SplineArea"

                        Try

                            If (Chart5.ChartAreas(0).Area3DStyle.Rotation <= 177) Then

                                Chart5.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else
                                Chart5.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If


                        Catch
                        End Try

                End Select

            End If


        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "CharStrata-5" Then

            If ChkRotate.Checked = True Then

                Select Case lstChartType.Text

                    Case "Area"

                        Try

                            If (Chart6.ChartAreas(0).Area3DStyle.Rotation <= 177) Then

                                Chart6.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else

                                Chart6.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If

                        Catch

                        End Try

                    Case "SplineArea"

                        Try

                            If (Chart6.ChartAreas(0).Area3DStyle.Rotation <= 177) Then

                                Chart6.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else
                                Chart6.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If


                        Catch
                        End Try

                End Select

            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "CharStrata-6" Then

            If ChkRotate.Checked = True Then

                Select Case lstChartType.Text

                    Case "Area"

                        Try

                            If (Chart7.ChartAreas(0).Area3DStyle.Rotation <= 177) Then

                                Chart7.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else

                                Chart7.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If

                        Catch

                        End Try

                    Case "SplineArea"

                        Try

                            If (Chart7.ChartAreas(0).Area3DStyle.Rotation <= 177) Then

                                Chart7.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else
                                Chart7.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If


                        Catch
                        End Try

                End Select

            End If


        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "CharStrata-7" Then

            If ChkRotate.Checked = True Then

                Select Case lstChartType.Text

                    Case "Area"

                        Try

                            If (Chart8.ChartAreas(0).Area3DStyle.Rotation <= 177) Then

                                Chart8.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else

                                Chart8.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If

                        Catch

                        End Try

                    Case "SplineArea"

                        Try

                            If (Chart8.ChartAreas(0).Area3DStyle.Rotation <= 177) Then

                                Chart8.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else
                                Chart8.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If


                        Catch
                        End Try

                End Select

            End If


        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "CharStrata-8" Then

            If ChkRotate.Checked = True Then

                Select Case lstChartType.Text

                    Case "Area"

                        Try

                            If (Chart9.ChartAreas(0).Area3DStyle.Rotation <= 177) Then

                                Chart9.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else

                                Chart9.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If

                        Catch

                        End Try

                    Case "SplineArea"

                        Try

                            If (Chart9.ChartAreas(0).Area3DStyle.Rotation <= 177) Then

                                Chart9.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else
                                Chart9.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If


                        Catch
                        End Try

                End Select

            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "CharStrata-9" Then

            If ChkRotate.Checked = True Then

                Select Case lstChartType.Text

                    Case "Area"

                        Try

                            If (Chart10.ChartAreas(0).Area3DStyle.Rotation <= 177) Then

                                Chart10.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else

                                Chart10.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If

                        Catch

                        End Try

                    Case "SplineArea"

                        Try

                            If (Chart10.ChartAreas(0).Area3DStyle.Rotation <= 177) Then

                                Chart10.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else
                                Chart10.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If


                        Catch
                        End Try

                End Select

            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Statistics" Then

            ' "Statistics" is the last tab and drives Chart11. Any tab name not listed here is
            ' ignored by the timer.
            If ChkRotate.Checked = True Then

                Select Case lstChartType.Text

                    Case "Area"

                        Try

                            If (Chart11.ChartAreas(0).Area3DStyle.Rotation <= 177) Then

                                Chart11.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else

                                Chart11.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If

                        Catch

                        End Try

                    Case "SplineArea"

                        Try

                            If (Chart11.ChartAreas(0).Area3DStyle.Rotation <= 177) Then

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
