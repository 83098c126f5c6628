' Spins one chart a few degrees on each Timer1 tick. The item chosen in Cbo_LoadTab picks which of
' fourteen charts is moved: All goes to Chart1, Jan through Dec go to Chart2 through Chart13, and
' Statistics goes to Chart14. A chart moves only when ChkRotate is checked and lstChartType reads
' Area or SplineArea. Its first chart area's rotation grows by 3 degrees per tick and wraps to
' -180 once it passes 177, so the value stays between -180 and 180. Option Compare Text makes
' every string test here compare without regard to case, including the Select Case labels.
Option Compare Text

Partial Public Class Frm_Monthly_Analysis_Result
    Inherits Form


    ''' <summary>
    ''' Keeps no state of its own: the current angle is read back from the chart on every tick.
    ''' Stopping and restarting the timer therefore resumes from wherever the chart was left.
    ''' Changing the tab, the checkbox or the chart type takes effect on the next tick.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick


        ' SelectedItem must not be Nothing, because ToString is called on it outside any Try. Each
        ' ElseIf reads and converts the selection again. A value that matches none of the fourteen
        ' labels rotates nothing.
        If Cbo_LoadTab.SelectedItem.ToString = "All" Then

            ' With ChkRotate cleared the chart keeps its current angle, so unchecking pauses the
            ' spin rather than resetting it.
            If ChkRotate.Checked = True Then

                ' This is read on every tick, so switching the chart type while rotating is picked
                ' up at once. Only the Area and SplineArea cases below move the chart; any other
                ' type leaves it as it is.
                Dim TypeChart As String = lstChartType.Text

                ' Because of Option Compare Text, a list entry such as area or SPLINEAREA also
                ' matches these Case labels.
                Select Case TypeChart


                    Case "Area"

                        ' Any exception in this block, for example when Chart1 has no chart area
                        ' at index 0, is discarded, and the tick ends with no change.
                        Try

                            ' 177 is 180 minus the 3-degree step, so an increment never pushes the
                            ' value past 180. Traced from 0: 3, 6, and so on up to 177, then 180;
                            ' on the next tick 180 > 177, so the value wraps to -180.
                            If Chart1.ChartAreas(0).Area3DStyle.Rotation <= 177 Then

                                ' Only ChartAreas(0) turns; any other chart areas on Chart1 keep
                                ' their angle.
                                Chart1.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else

                                ' -180 and 180 give the same view, so the wrap shows one repeated
                                ' frame. A full turn from -180 back to -180 takes 121 ticks: 120
                                ' steps of 3 plus the reset. A start value that is not a multiple
                                ' of 3, such as 179, also lands here on its first tick.
                                Chart1.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If


                        Catch

                        End Try

                    ' SplineArea takes exactly the same step-and-wrap path as Area; the two cases
                    ' differ only in the label they match.
                    Case "SplineArea"

                        ' Exceptions are discarded here just as in the Area case, so a chart
                        ' without a first chart area is skipped silently.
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


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Jan" Then

            ' Jan drives Chart2 with the same checkbox, chart-type and step-and-wrap rules as the
            ' All tab.
            If ChkRotate.Checked = True Then

                Dim TypeChart As String = lstChartType.Text

                Select Case TypeChart


                    Case "Area"

                        Try

                            ' Each chart keeps its own angle. A chart rotated earlier resumes from
                            ' its stored value when its tab is selected again, instead of starting
                            ' from zero.
                            If Chart2.ChartAreas(0).Area3DStyle.Rotation <= 177 Then

                                Chart2.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else

                                ' The wrap value is the same -180 for every chart, so all charts
                                ' share the range from -180 to 180.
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


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Feb" Then

            ' Feb drives Chart3. Only the chart tied to the selected tab is touched on a tick, so
            ' charts on other tabs stay frozen.
            If ChkRotate.Checked = True Then

                Dim TypeChart As String = lstChartType.Text

                Select Case TypeChart


                    Case "Area"

                        Try

                            ' For example, if Chart3 sits at 90, the next tick moves it to 93 and
                            ' 29 more ticks bring it to 180.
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


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Mar" Then

            ' Mar drives Chart4 with the same rules.
            If ChkRotate.Checked = True Then

                Dim TypeChart As String = lstChartType.Text

                Select Case TypeChart


                    Case "Area"

                        Try

                            ' The <= test means 177 itself still steps up to 180. Only values
                            ' above 177 take the wrap.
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


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Apr" Then

            ' Apr drives Chart5.
            If ChkRotate.Checked = True Then

                Dim TypeChart As String = lstChartType.Text

                Select Case TypeChart


                    Case "Area"

                        Try

                            If Chart5.ChartAreas(0).Area3DStyle.Rotation <= 177 Then

                                Chart5.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else

                                ' If another part of the form changed this angle to anything
                                ' between 178 and 180, the next tick resets it to -180.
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


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "May" Then

            ' May drives Chart6.
            If ChkRotate.Checked = True Then

                Dim TypeChart As String = lstChartType.Text

                Select Case TypeChart


                    Case "Area"

                        Try

                            ' Chart6 starts from whatever rotation it already holds, so the first
                            ' tick can begin anywhere within -180 to 180.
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

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Jun" Then

            ' Jun drives Chart7.
            If ChkRotate.Checked = True Then

                Dim TypeChart As String = lstChartType.Text

                Select Case TypeChart


                    Case "Area"

                        Try

                            ' The check and the increment both read the live property, so a change
                            ' made between ticks is honoured on the next one.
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


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Jul" Then

            ' Jul drives Chart8.
            If ChkRotate.Checked = True Then

                Dim TypeChart As String = lstChartType.Text

                Select Case TypeChart


                    Case "Area"

                        Try

                            ' Per tick the change is either +3 or a jump to -180; the angle never
                            ' decreases any other way.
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

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Aug" Then

            ' Aug drives Chart9.
            If ChkRotate.Checked = True Then

                Dim TypeChart As String = lstChartType.Text

                Select Case TypeChart


                    Case "Area"

                        Try

                            If Chart9.ChartAreas(0).Area3DStyle.Rotation <= 177 Then

                                ' Stepping by 3 from -180 reaches 177 after 119 ticks and 180
                                ' after 120.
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

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Sep" Then

            ' Sep drives Chart10.
            If ChkRotate.Checked = True Then

                Dim TypeChart As String = lstChartType.Text

                Select Case TypeChart


                    Case "Area"

                        Try

                            ' A failure inside this Try affects only Chart10; the other branches
                            ' are not reached on this tick anyway, because ElseIf stops at the
                            ' first matching tab.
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


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Oct" Then

            ' Oct drives Chart11.
            If ChkRotate.Checked = True Then

                Dim TypeChart As String = lstChartType.Text

                Select Case TypeChart

                    Case "Area"

                        Try

                            ' The Area and SplineArea branches for Chart11 run the same test, so
                            ' switching between the two types keeps the angle continuous.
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


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Nov" Then

            ' Nov drives Chart12.
            If ChkRotate.Checked = True Then

                Dim TypeChart As String = lstChartType.Text

                Select Case TypeChart

                    Case "Area"

                        Try

                            ' As with the other months, nothing else about Chart12, such as its
                            ' data or 3D settings, changes here.
                            If Chart12.ChartAreas(0).Area3DStyle.Rotation <= 177 Then

                                Chart12.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else

                                Chart12.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If

                        Catch

                        End Try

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


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Dec" Then

            ' Dec drives Chart13, the last of the twelve monthly charts.
            If ChkRotate.Checked = True Then

                Dim TypeChart As String = lstChartType.Text

                Select Case TypeChart


                    Case "Area"

                        Try

                            ' December's chart follows the same 177 threshold and -180 wrap as
                            ' every other chart.
                            If Chart13.ChartAreas(0).Area3DStyle.Rotation <= 177 Then

                                Chart13.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else

                                Chart13.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If

                        Catch

                        End Try

                    Case "SplineArea"

                        Try

                            If Chart13.ChartAreas(0).Area3DStyle.Rotation <= 177 Then

                                Chart13.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else

                                Chart13.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If

                        Catch

                        End Try


                End Select

            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then

            ' Statistics drives Chart14 and is tested last, after All and all twelve months.
            If ChkRotate.Checked = True Then

                Dim TypeChart As String = lstChartType.Text

                Select Case TypeChart


                    Case "Area"

                        Try

                            ' Because ChkRotate and lstChartType are shared by every tab, ticking
                            ' rotation here uses the same settings chosen on the other tabs.
                            If Chart14.ChartAreas(0).Area3DStyle.Rotation <= 177 Then

                                Chart14.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else

                                Chart14.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If

                        Catch

                        End Try

                    Case "SplineArea"

                        Try

                            ' The SplineArea step for Chart14 ends the chain. No Else branch
                            ' follows, so unmatched tabs simply fall through.
                            If Chart14.ChartAreas(0).Area3DStyle.Rotation <= 177 Then

                                Chart14.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else

                                Chart14.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If

                        Catch

                        End Try


                End Select

            End If
        End If

    End Sub

End Class
