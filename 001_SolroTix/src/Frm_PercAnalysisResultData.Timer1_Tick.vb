' Spins one 3D chart at a time while the form's timer runs, by nudging the Area3DStyle.Rotation of
' that chart's first chart area on each tick. Cbo_LoadTab picks the chart: "Percentile-All" maps
' to Chart1, the ten percentile bands or the matching tab captions map to Chart2 to Chart11, and
' "Statistics" maps to Chart12. Every branch is gated by ChkRotate and then by lstChartType, so
' only the Area and SplineArea types move. The angle is kept by each chart between ticks and
' nothing here resets it, so a chart that is not selected keeps the angle it last reached.
Option Compare Text
Imports System.Data.SqlClient
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class Frm_PercAnalysisResultData

    ''' <summary>
    ''' Turns the first chart area of the chart that matches the current Cbo_LoadTab choice by one
    ''' step. Nothing turns while ChkRotate is cleared or when the choice matches no branch.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Cbo_LoadTab must have a selection whenever the timer runs, since SelectedItem.ToString
        ' is called outside any Try. Under Option Compare Text these tests ignore case. The first
        ' matching branch wins, so "Percentile-All" is tested before the bands.
        If Cbo_LoadTab.SelectedItem.ToString = "Percentile-All" Then
            ' Chart1 serves "Percentile-All" alone; no tab caption selects it.
            If ChkRotate.Checked Then
                ' Only the Area and SplineArea texts spin, and both cases carry the same step. Any
                ' other lstChartType text leaves the rotation where it is.
                Select Case lstChartType.Text
                    ' Select Case on a string also follows Option Compare Text, so "area" or
                    ' "AREA" in lstChartType starts the spin the same way as "Area".
                    Case "Area"
                        ' An exception from the step is caught here, so that tick leaves the
                        ' rotation unchanged and the timer still fires on the next interval.
                        Try
                            ' Area3DStyle.Rotation accepts only -180 to 180. The step runs only
                            ' while adding 3 cannot pass 180, so 177 becomes 180 and any value
                            ' above 177 wraps instead.
                            If Chart1.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                ' The bound 177 keeps the setter inside its range. With a bound of
                                ' 179, a value of 179 would step to 182, the setter would throw,
                                ' the Catch would swallow it, and the chart would sit at 179 on
                                ' every later tick. Worked case: from 30 the angle reaches 177
                                ' after 49 ticks, 180 on the 50th and -180 on the 51st.
                                Chart1.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                ' -180 and 180 face the same way, so the wrap shows the same view
                                ' for one more tick. Starting from -180, the chart passes -177,
                                ' -174 and so on up to 180 in 120 ticks, then wraps again.
                                Chart1.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch ex As Exception
                        End Try
                    ' Both chart types drive the one angle held by Chart1, so switching
                    ' lstChartType between Area and SplineArea mid-spin carries on from the
                    ' current angle rather than starting over.
                    Case "SplineArea"
                        Try
                            ' An angle off the grid of multiples of 3 never lands on 180: from 40
                            ' the steps run 172, 175, 178, and 178 then wraps. After that first
                            ' wrap every angle is a multiple of 3 counted from -180.
                            If Chart1.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart1.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                ' Setting -180 outright keeps the value in range; subtracting 360
                                ' instead would turn 178 into -182, which the setter rejects.
                                Chart1.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch ex As Exception
                        End Try
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 1-10" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(0).Text Then
            ' Or evaluates both sides, so TabPages(0) is read even when the combo text already
            ' matches. This branch and the later band branches need TabControl1 to hold at least
            ' ten pages, and that lookup sits outside any Try. Band charts are Chart2 to Chart11,
            ' each two above its tab index: "Percentile: 41-50" or the caption of TabPages(4)
            ' picks Chart6.
            If ChkRotate.Checked Then
                ' Chart2 holds its own angle. While another choice is selected Chart2 stays
                ' frozen, and on return to this band the spin resumes from where it stopped.
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            ' If Chart2 has no chart areas, ChartAreas(0) throws, the Catch
                            ' swallows it, and the tick passes with no visible change on this
                            ' band.
                            If Chart2.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart2.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart2.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch ex As Exception
                        End Try
                    ' A negative start simply climbs: from -90 the angle goes -87, -84 and so on,
                    ' reaching 180 after 90 ticks and wrapping on the 91st.
                    Case "SplineArea"
                        Try
                            If Chart2.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart2.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart2.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch ex As Exception
                        End Try
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 11-20" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(1).Text Then
            ' ChkRotate is read on every tick, so clearing it stops the spin at the next tick and
            ' leaves the angle where it is; this handler never restores a default view.
            If ChkRotate.Checked Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            ' From 0 the angle reaches 177 after 59 ticks, 180 on the 60th and
                            ' -180 on the 61st.
                            If Chart3.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart3.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart3.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch ex As Exception
                        End Try
                    ' At most one chart moves per tick, since the ElseIf chain stops at the first
                    ' match; with Chart3 selected, Chart2 and Chart4 keep their angles.
                    Case "SplineArea"
                        Try
                            If Chart3.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart3.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart3.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch ex As Exception
                        End Try
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 21-30" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(2).Text Then
            ' When two tab captions are equal, the earlier branch takes the match: if TabPages(1)
            ' and TabPages(2) carried the same text, choosing it would turn Chart3 and never
            ' Chart4.
            If ChkRotate.Checked Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            ' A start of 179 is already above 177, so the very first tick wraps
                            ' straight to -180 without a step.
                            If Chart4.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart4.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart4.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch ex As Exception
                        End Try
                    Case "SplineArea"
                        Try
                            If Chart4.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart4.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart4.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch ex As Exception
                        End Try
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 31-40" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(3).Text Then
            If ChkRotate.Checked Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart5.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart5.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart5.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch ex As Exception
                        End Try
                    Case "SplineArea"
                        Try
                            If Chart5.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart5.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart5.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch ex As Exception
                        End Try
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 41-50" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(4).Text Then
            ' A start of -180 is inside the step range, so the first tick gives -177 rather than
            ' another wrap.
            If ChkRotate.Checked Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart6.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart6.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart6.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch ex As Exception
                        End Try
                    Case "SplineArea"
                        Try
                            If Chart6.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart6.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart6.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch ex As Exception
                        End Try
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 51-60" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(5).Text Then
            If ChkRotate.Checked Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart7.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart7.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart7.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch ex As Exception
                        End Try
                    Case "SplineArea"
                        Try
                            If Chart7.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart7.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart7.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch ex As Exception
                        End Try
                End Select
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 61-70" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(6).Text Then
            If ChkRotate.Checked Then
                ' lstChartType.Text is read fresh each tick, so picking a type other than Area or
                ' SplineArea stops the spin at the next tick even while ChkRotate stays checked.
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart8.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart8.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart8.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch ex As Exception
                        End Try
                    Case "SplineArea"
                        Try
                            If Chart8.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart8.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart8.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch ex As Exception
                        End Try
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 71-80" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(7).Text Then
            ' The spin speed is a fixed 3 degrees per tick, so any change to Timer1's interval
            ' changes how fast every chart turns, for all twelve charts at once.
            If ChkRotate.Checked Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart9.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart9.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart9.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch ex As Exception
                        End Try
                    Case "SplineArea"
                        Try
                            If Chart9.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart9.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart9.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch ex As Exception
                        End Try
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 81-90" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(8).Text Then
            If ChkRotate.Checked Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart10.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart10.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart10.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch ex As Exception
                        End Try
                    Case "SplineArea"
                        Try
                            If Chart10.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart10.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart10.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch ex As Exception
                        End Try
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 91-100" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(9).Text Then
            If ChkRotate.Checked Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart11.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart11.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart11.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch ex As Exception
                        End Try
                    Case "SplineArea"
                        Try
                            If Chart11.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart11.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart11.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch ex As Exception
                        End Try
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' The statistics view has no tab caption alternative and always uses Chart12. Its step
            ' and wrap match the band branches.
            If ChkRotate.Checked Then
                ' Moving Cbo_LoadTab to "Statistics" leaves whichever band chart was turning at
                ' its last angle; from then on only Chart12 turns.
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart12.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart12.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart12.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch ex As Exception
                        End Try
                    ' As in every branch, this SplineArea case repeats the Area step line for
                    ' line, so a change to the step size or the bound must be made in both cases
                    ' of all twelve branches to keep the charts turning alike.
                    Case "SplineArea"
                        Try
                            If Chart12.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart12.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart12.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch ex As Exception
                        End Try
                End Select
            End If
        End If
    End Sub

End Class
