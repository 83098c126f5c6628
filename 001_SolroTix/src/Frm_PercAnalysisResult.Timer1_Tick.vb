' Spins the 3D chart on the chosen results page a few degrees on each timer tick, so that a
' checked rotate box animates the Area or SplineArea view. Each tick reads the page chosen in
' Cbo_LoadTab and maps it to exactly one of Chart1 through Chart12. It then moves the
' Area3DStyle.Rotation of that chart's first ChartArea on by 3, wrapping to -180 once the angle
' passes 177. Nothing is stored between ticks, because the chart's own Rotation property carries
' the angle from one tick to the next. Option Compare Text makes every string test in this file
' case-insensitive, so "area" or "statistics" also match.
Option Compare Text
Imports System.IO.Stream
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports iTextSharp.text.html
Imports Prisarex_HtmlTextEditor
Imports ExpandableGridView
Imports System.Windows.Forms.DataVisualization.Charting.Axis
Imports System.Media.SystemSounds
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.SqlClient
Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every Timer1 interval, and each tick adds one fixed step, so the spin speed is 3
    ''' degrees per interval. Any exception in the body is swallowed by the outer Catch, for example
    ''' SelectedItem being Nothing when Cbo_LoadTab has no selection. In that case the tick does
    ''' nothing and the timer keeps firing.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Try
            ' "Percentile-All" is tested first and drives Chart1. It is matched only by this
            ' literal, not by any tab page title. The Else chain below chooses among the per-range
            ' charts only when this test fails.
            If Cbo_LoadTab.SelectedItem.ToString = "Percentile-All" Then

                'Tab1 Rotate
                If ChkRotate.Checked = True Then
                    ' Only the Area and SplineArea chart types are rotated. For any other
                    ' lstChartType text the Select Case matches nothing and the angle stays where
                    ' it is, even with ChkRotate checked.
                    Select Case lstChartType.Text
                        Case "Area"
                            ' The inner Try keeps a failure on this chart, such as Chart1 having
                            ' no ChartAreas(0), from reaching the outer handler. Either way the
                            ' tick ends without rotating.
                            Try
                                ' The step is applied only while the angle is at most 177, so the
                                ' result never goes above 180, the top of the range that Rotation
                                ' accepts. Starting from 171, the angle goes 171, 174, 177, 180.
                                ' At 180 the test fails, so the next tick sets -180. Since -180
                                ' and 180 describe the same view, the motion carries on upward
                                ' through -177, -174 and so on.
                                If Chart1.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                    ' Each tick adds exactly 3, so one full turn from -180 up to
                                    ' 180 takes 120 ticks.
                                    Chart1.ChartAreas(0).Area3DStyle.Rotation += 3

                                Else
                                    ' Setting -180 directly, rather than subtracting 360, also
                                    ' handles a start angle that is not a multiple of 3. For
                                    ' example, 178 fails the test and lands on -180 rather than
                                    ' going past 180.
                                    Chart1.ChartAreas(0).Area3DStyle.Rotation = -180
                                End If
                            Catch
                            End Try

                        ' Same wrap rule as the Area case. The two cases differ only in the chart
                        ' type text they match, so a change to the step or the bound has to be
                        ' made in both.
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
            Else
                ' Each branch in this chain maps a page to its chart in the same way. Either the
                ' fixed range label or the title of the matching TabControl1 tab page selects it,
                ' with tab pages 0 through 9 going to Chart2 through Chart11. Or does not
                ' short-circuit, so TabPages(n).Text is read even when the label already matched.
                ' An index past the tab count therefore throws, and the outer Catch ends the tick.
                If (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 1-10") Or _
                  (Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(0).Text) Then

                    'Tab1 Rotate
                    If ChkRotate.Checked = True Then
                        ' Chart2 serves range 1-10 or the first tab page. Its Area and SplineArea
                        ' cases apply the same step-and-wrap rule described for Chart1.
                        Select Case lstChartType.Text
                            Case "Area"
                                Try
                                    ' If Chart2 sits at 177, the test passes and it moves to 180.
                                    ' At 180 the next tick resets it to -180.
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
                ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 11-20") Or _
                    (Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(1).Text) Then

                    'Tab1 Rotate
                    If ChkRotate.Checked = True Then
                        ' Chart3 serves range 11-20 or tab page index 1. It is reached only when
                        ' the 1-10 test above failed, because the ElseIf chain stops at the first
                        ' match.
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
                ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 21-30") Or _
                       (Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(2).Text) Then

                    'Tab1 Rotate
                    If ChkRotate.Checked = True Then
                        ' Chart4 serves range 21-30 or tab page index 2, with the same 3-degree
                        ' step and wrap to -180.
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
                ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 31-40") Or _
                       (Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(3).Text) Then

                    'Tab1 Rotate
                    If ChkRotate.Checked = True Then
                        ' Chart5 serves range 31-40 or tab page index 3.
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
                ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 41-50") Or _
                       (Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(4).Text) Then

                    'Tab1 Rotate
                    If ChkRotate.Checked = True Then
                        ' Chart6 serves range 41-50 or tab page index 4.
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
                ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 51-60") Or _
                       (Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(5).Text) Then

                    'Tab1 Rotate
                    If ChkRotate.Checked = True Then
                        ' Chart7 serves range 51-60 or tab page index 5.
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
                ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 61-70") Or _
                       (Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(6).Text) Then

                    'Tab1 Rotate
                    If ChkRotate.Checked = True Then
                        ' Chart8 serves range 61-70 or tab page index 6.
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
                ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 71-80") Or _
                       (Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(7).Text) Then

                    'Tab1 Rotate
                    If ChkRotate.Checked = True Then
                        ' Chart9 serves range 71-80 or tab page index 7.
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
                ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 81-90") Or _
                       (Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(8).Text) Then

                    'Tab1 Rotate
                    If ChkRotate.Checked = True Then
                        ' Chart10 serves range 81-90 or tab page index 8.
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
                ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 91-100") Or _
                       (Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(9).Text) Then

                    'Tab1 Rotate
                    If ChkRotate.Checked = True Then
                        ' Chart11 serves the last range, 91-100, or tab page index 9. That is the
                        ' highest index read here, so reaching this branch without an exception
                        ' needs at least ten tab pages.
                        Select Case lstChartType.Text
                            Case "Area"
                                Try
                                    ' Same bound as every other chart. The check is made before
                                    ' adding, so a value of exactly 177 still gets the step and
                                    ' ends at 180.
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
                ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
                    'Tab Rotate
                    If ChkRotate.Checked = True Then
                        ' Statistics drives Chart12. Unlike the range pages, it is matched only by
                        ' its literal label, not by a tab page title. Any other selection falls
                        ' through every test, and the tick changes no chart.
                        Select Case lstChartType.Text
                            Case "Area"
                                Try
                                    ' Chart12 keeps its own angle, separate from the other charts.
                                    ' Switching pages leaves each chart at the angle it reached,
                                    ' and rotation resumes from there when the page is chosen
                                    ' again.
                                    If Chart12.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                        Chart12.ChartAreas(0).Area3DStyle.Rotation += 3
                                    Else
                                        Chart12.ChartAreas(0).Area3DStyle.Rotation = -180
                                    End If
                                Catch
                                End Try

                            ' As in the other cases, a rotation of 180 fails the test at most 177
                            ' and is replaced by -180 on this tick.
                            Case "SplineArea"
                                Try
                                    If Chart12.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                        Chart12.ChartAreas(0).Area3DStyle.Rotation += 3
                                    Else
                                        Chart12.ChartAreas(0).Area3DStyle.Rotation = -180
                                    End If
                                Catch
                                End Try
                        End Select
                    End If
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

End Class
