' Drives the charts of the character analysis result form. Each view chosen in Cbo_LoadTab has its
' own chart field, and CurrentChart maps the view name to that field by position. ChartTypeCases
' then passes that chart, the chart type and the option values to ResultFormShared.ApplyChartType
' to draw it. Changing the chart type first shows only the current chart and sets up the option
' controls before redrawing, while a change to a label, doughnut, drawing or funnel option redraws
' directly. ChartInitialize builds a view's chart from its data set, a timer spins 3D Area and
' SplineArea charts while ChkRotate is ticked, and the export routines hand the tab grids to
' ResultFormShared.ExportTabGrids. Option Compare Text makes the string comparisons and Select
' Case matches on view and chart type names in this file ignore letter case.
Option Compare Text

Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Frm_CharacterAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each of these option handlers redraws the whole chart through ChartTypeCases, so a new label
    ''' style, doughnut radius, drawing style or funnel value shows at once; with no chart for the
    ''' view the change ends there, because ChartTypeCases exits when CurrentChart is Nothing.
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

    Private Sub Inclination_ValueChanged(sender As Object, e As EventArgs) Handles Inclination.ValueChanged

    End Sub

    Private Sub Rotation_ValueChanged(sender As Object, e As EventArgs) Handles Rotation.ValueChanged

    End Sub
    ''' <summary>
    ''' Turns the current view's chart by one step of 3 degrees per tick, but only while ChkRotate
    ''' is ticked and the chart type is Area or SplineArea; other types keep their angle. Each view
    ''' name picks its own chart in the same order CurrentChart uses, from CharStrata-All on Chart1
    ''' to Statistics on Chart11.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        ' Cbo_LoadTab must have a selection when the timer fires, because SelectedItem.ToString()
        ' runs outside every Try below; each ElseIf converts the selection again before comparing.
        If Cbo_LoadTab.SelectedItem.ToString() = "CharStrata-All" Then

            ' With ChkRotate clear the tick does nothing, so the chart keeps whatever angle it had
            ' reached.
            If ChkRotate.Checked = True Then

                ' The type is read from lstChartType's text, and with Option Compare Text a
                ' lower-case "area" matches too; any other type falls through the Select Case and
                ' skips the step.
                Select Case lstChartType.Text

                    Case "Area"

                        ' The Try swallows any error in the step, such as Chart1 still being
                        ' Nothing before ChartInitialize has built it or the chart having no chart
                        ' areas, so that tick is simply skipped.
                        Try

                            ' Area3DStyle.Rotation only accepts -180 to 180, so the step is taken
                            ' only up to 177. From -180 it takes 120 ticks to reach 180, and the
                            ' 121st tick wraps back, completing one full turn. A value off the
                            ' 3-degree grid, such as 176, goes to 179 and then wraps.
                            If (Chart1.ChartAreas(0).Area3DStyle.Rotation <= 177) Then

                                Chart1.ChartAreas(0).Area3DStyle.Rotation += 3

                            Else

                                ' Wrapping to -180 instead of going past 180 keeps the angle in
                                ' range and carries on the turn without a jump, since -180 and 180
                                ' face the same way.
                                Chart1.ChartAreas(0).Area3DStyle.Rotation = -180

                            End If

                        Catch

                        End Try

                    ' SplineArea uses exactly the same step, wrap and swallowed errors as Area.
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

            ' From here each view repeats the same rotation on its own chart: CharStrata-1 uses
            ' Chart2, and each later stratum uses the chart one number higher.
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

            ' CharStrata-8 turns Chart9 with the same 3-degree step and wrap at 177.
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

            ' Statistics is the last view and turns Chart11; a view name matching none of these,
            ' such as "--None--", leaves every chart as it is.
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


    ''' <summary>
    ''' The chart of the view chosen in Cbo_LoadTab, as ChartInitialize builds it (views and charts
    ''' in the same order); Nothing for "--None--" or no selection.
    ''' </summary>
    Private Function CurrentChart() As System.Windows.Forms.DataVisualization.Charting.Chart
        ' Both arrays are built on every call, so the lookup sees the chart fields as they are
        ' now, including charts that ChartInitialize has replaced. A view added here must sit at
        ' the same position in both arrays and also be handled in Timer1_Tick and ChartInitialize.
        Return ResultFormShared.ChartOfView(Cbo_LoadTab.SelectedItem, {"CharStrata-All", "CharStrata-1", "CharStrata-2", "CharStrata-3", "CharStrata-4", "CharStrata-5", "CharStrata-6", "CharStrata-7", "CharStrata-8", "CharStrata-9", "Statistics"},
                                            {Chart1, Chart2, Chart3, Chart4, Chart5, Chart6, Chart7, Chart8, Chart9, Chart10, Chart11})
    End Function

    ''' <summary>
    ''' Shows only the chart of the chosen view and the option controls the picked chart type
    ''' uses, then draws the chart with that type.
    ''' </summary>
    Private Sub lstChartType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstChartType.SelectedIndexChanged
        ' This chart list must hold the same charts in the same order as in CurrentChart, or the
        ' wrong chart could stay visible.
        ResultFormShared.ShowOnlyChart(CurrentChart(), {Chart1, Chart2, Chart3, Chart4, Chart5, Chart6, Chart7, Chart8, Chart9, Chart10, Chart11})
        DisableCtrls()
        ResultFormShared.ShowChartOptions(lstChartType.Text, GrpChart, Label2, Label3, Label4, Label5, Rotation, Inclination,
                                          ChkRotate, CmdMagnify, lstLabelStyle, LstDoughNutRadius, lstDrawingStyle, Funnel1)
        ' ChartTypeCases runs last, after the option controls for the new type are set up, so the
        ' redraw reads their current values.
        ChartTypeCases()
    End Sub

    ''' <summary>
    ''' Draws the chart of the chosen view with the type picked in lstChartType, the X and Y
    ''' columns and the chart options.
    ''' </summary>
    Private Sub ChartTypeCases()
        Dim Current As System.Windows.Forms.DataVisualization.Charting.Chart = CurrentChart()
        ' Without a chart for the view there is nothing to draw, and the cursor and progress bar
        ' are left untouched.
        If Current Is Nothing Then Exit Sub
        ' The wait cursor and progress bar cover only the redraw itself and are reset straight
        ' after ApplyChartType returns.
        Me.Cursor = Cursors.WaitCursor
        GlobalVariable1.STartProgressBar()
        ' The axis columns and option lists are passed as their selected items rather than their
        ' text, so a list with no selection arrives as Nothing; Funnel1 is passed as its current
        ' numeric value.
        ResultFormShared.ApplyChartType(Current, title1, lstChartType.Text, CboXAxis.SelectedItem, CboYAxis.SelectedItem,
                                        lstLabelStyle.SelectedItem, LstDoughNutRadius.SelectedItem, lstDrawingStyle.SelectedItem, Funnel1.Value)
        GlobalVariable1.EndProgressBar()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds a new chart for the view chosen in Cbo_LoadTab over that view's data set
    ''' (CharA_cDs for "CharStrata-All", Char1_cDs to Char9_cDs for the strata, CharS_cDs for
    ''' "Statistics") and docks it in the chart panel.
    ''' </summary>
    Public Sub ChartInitialize()
        ' Each call assigns a newly built chart to the view's field, so later lookups, redraws and
        ' rotation work on that chart. A name with no case, such as "--None--", builds nothing,
        ' and the field keeps whatever it held.
        Select Case Cbo_LoadTab.SelectedItem.ToString
            Case "CharStrata-All"
                Chart1 = ResultFormShared.NewResultChart(SplitContainer1.Panel2, GlobalVariable1.CharA_cDs, title1)
            Case "CharStrata-1"
                Chart2 = ResultFormShared.NewResultChart(SplitContainer1.Panel2, GlobalVariable1.Char1_cDs, title1)
            Case "CharStrata-2"
                Chart3 = ResultFormShared.NewResultChart(SplitContainer1.Panel2, GlobalVariable1.Char2_cDs, title1)
            Case "CharStrata-3"
                Chart4 = ResultFormShared.NewResultChart(SplitContainer1.Panel2, GlobalVariable1.Char3_cDs, title1)
            Case "CharStrata-4"
                Chart5 = ResultFormShared.NewResultChart(SplitContainer1.Panel2, GlobalVariable1.Char4_cDs, title1)
            Case "CharStrata-5"
                Chart6 = ResultFormShared.NewResultChart(SplitContainer1.Panel2, GlobalVariable1.Char5_cDs, title1)
            Case "CharStrata-6"
                Chart7 = ResultFormShared.NewResultChart(SplitContainer1.Panel2, GlobalVariable1.Char6_cDs, title1)
            Case "CharStrata-7"
                Chart8 = ResultFormShared.NewResultChart(SplitContainer1.Panel2, GlobalVariable1.Char7_cDs, title1)
            Case "CharStrata-8"
                Chart9 = ResultFormShared.NewResultChart(SplitContainer1.Panel2, GlobalVariable1.Char8_cDs, title1)
            Case "CharStrata-9"
                Chart10 = ResultFormShared.NewResultChart(SplitContainer1.Panel2, GlobalVariable1.Char9_cDs, title1)
            Case "Statistics"
                Chart11 = ResultFormShared.NewResultChart(SplitContainer1.Panel2, GlobalVariable1.CharS_cDs, title1)
        End Select
    End Sub

    ''' <summary>
    ''' Writes every result grid that has rows to a sheet of its own, named after its tab, and
    ''' lists the sheets in AryClassifyFld and AryClassifyDel, which the calling analysis copies to
    ''' a new workbook and then deletes.
    ''' </summary>
    Public Sub ExportToExcel()
        ' The False flag asks for every tab rather than the one on view, which Btn_Export_Click
        ' requests with True. Each returned sheet name is added to both lists in the same order.
        For Each SheetName As String In ResultFormShared.ExportTabGrids(TabControl1, False)
            AryClassifyFld.Add(SheetName)
            AryClassifyDel.Add(SheetName)
        Next
    End Sub

    ''' <summary>
    ''' Exports the grid of the tab on view to a new sheet named after the tab.
    ''' </summary>
    Private Sub Btn_Export_Click(sender As Object, e As EventArgs) Handles Btn_Export.Click
        ' The returned sheet names are discarded, so a sheet made here is not added to
        ' AryClassifyFld or AryClassifyDel as it is in ExportToExcel.
        ResultFormShared.ExportTabGrids(TabControl1, True)
    End Sub
End Class
