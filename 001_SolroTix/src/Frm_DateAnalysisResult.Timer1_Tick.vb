' Drives the charts on a result form that has eleven charts, one for each view chosen in
' Cbo_LoadTab: DateStrata-All, DateStrata-1 to DateStrata-9, and Statistics. A change to the chart
' type or to the label, doughnut, drawing or funnel options goes through ChartTypeCases, which
' finds the current view's chart with CurrentChart and redraws it through ResultFormShared. A
' timer spins the current chart about its 3D rotation while ChkRotate is checked and the chart
' type is Area or SplineArea. Two export routines write tab grids to sheets, and only
' ExportToExcel records the sheet names it gets back. Option Compare Text makes the tests on view
' and chart type names ignore case.
Option Compare Text

Partial Public Class Frm_DateAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each option list, and the funnel control, redraws the whole current chart through
    ''' ChartTypeCases rather than changing one setting, so an option always takes effect together
    ''' with the current X and Y columns and chart type.
    ''' </summary>
    Private Sub lstLabelStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstLabelStyle.SelectedIndexChanged
        ChartTypeCases()
    End Sub

    Private Sub LstDoughNutRadius_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LstDoughNutRadius.SelectedIndexChanged
        ' ChartTypeCases reads the radius choice from LstDoughNutRadius.SelectedItem itself, so
        ' the event arguments here are not used.
        ChartTypeCases()
    End Sub

    Private Sub lstDrawingStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstDrawingStyle.SelectedIndexChanged
        ChartTypeCases()
    End Sub

    ''' <summary>
    ''' Funnel1.Value is handed on to ApplyChartType unchanged; ChartTypeCases does no range check
    ''' of its own.
    ''' </summary>
    Private Sub Funnel1_ValueChanged(sender As Object, e As EventArgs) Handles Funnel1.ValueChanged
        ChartTypeCases()
    End Sub

    ''' <summary>
    ''' Inclination and Rotation have empty handlers, so moving either control does not redraw the
    ''' chart through ChartTypeCases.
    ''' </summary>
    Private Sub Inclination_ValueChanged(sender As Object, e As EventArgs) Handles Inclination.ValueChanged
    End Sub

    Private Sub Rotation_ValueChanged(sender As Object, e As EventArgs) Handles Rotation.ValueChanged
    End Sub

    ''' <summary>
    ''' Runs on each Timer1 tick and advances Area3DStyle.Rotation of the current view's chart by 3
    ''' degrees. Nothing happens unless ChkRotate is checked and lstChartType reads Area or
    ''' SplineArea. Any other chart type, "--None--", or a view not named below leaves every chart
    ''' untouched. Cbo_LoadTab needs a selected item while the timer runs, because
    ''' SelectedItem.ToString is read outside any Try.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The eleven branches differ only in which chart they turn. DateStrata-All turns Chart1,
        ' DateStrata-1 to DateStrata-9 turn Chart2 to Chart10, and Statistics turns Chart11.
        ' CurrentChart uses the same pairing, so a new view has to be added in both places.
        If Cbo_LoadTab.SelectedItem.ToString = "DateStrata-All" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        ' Any exception while reading or setting the angle is caught and ignored,
                        ' such as a chart with no chart area at index 0. That tick then leaves the
                        ' chart as it was, and the timer keeps running.
                        Try
                            ' The test keeps the angle within the -180 to 180 range of
                            ' Area3DStyle.Rotation. From 177 one step gives 180; the next tick
                            ' finds 180 above 177 and sets -180, which shows the same angle. A
                            ' full turn from 0 back to 0 therefore takes 60 + 1 + 60 = 121 ticks.
                            If Chart1.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart1.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                ' A start angle off the 3-degree grid is also snapped here. For
                                ' example, 178 fails the test at once and becomes -180, and later
                                ' ticks then run on multiples of 3.
                                Chart1.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch
                        End Try
                    ' SplineArea spins exactly as Area does; these two cases only set which chart
                    ' types take part in the spin.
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-1" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            ' Chart2 belongs to DateStrata-1, one position after the All view,
                            ' which uses Chart1.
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-2" Then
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-3" Then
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-4" Then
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-5" Then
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-6" Then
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-7" Then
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-8" Then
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-9" Then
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
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            ' Statistics uses Chart11, the last chart, with the same 3-degree step
                            ' and wrap as the DateStrata views.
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
        ' The names and charts are matched by position, so the order of one array must follow the
        ' order of the other. The names repeat those tested in Timer1_Tick.
        Return ResultFormShared.ChartOfView(Cbo_LoadTab.SelectedItem, {"DateStrata-All", "DateStrata-1", "DateStrata-2", "DateStrata-3", "DateStrata-4", "DateStrata-5", "DateStrata-6", "DateStrata-7", "DateStrata-8", "DateStrata-9", "Statistics"},
                                            {Chart1, Chart2, Chart3, Chart4, Chart5, Chart6, Chart7, Chart8, Chart9, Chart10, Chart11})
    End Function

    ''' <summary>
    ''' Shows only the chart of the chosen view and the option controls the picked chart type
    ''' uses, then draws the chart with that type.
    ''' </summary>
    Private Sub lstChartType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstChartType.SelectedIndexChanged
        ' The chart is looked up again from Cbo_LoadTab on every change rather than kept. This way
        ' a view switched since the last draw is taken into account, and for "--None--" Nothing is
        ' passed on as it is.
        ResultFormShared.ShowOnlyChart(CurrentChart(), {Chart1, Chart2, Chart3, Chart4, Chart5, Chart6, Chart7, Chart8, Chart9, Chart10, Chart11})
        ' DisableCtrls runs before ShowChartOptions, so the option controls end in the state that
        ' ShowChartOptions sets for the picked type.
        DisableCtrls()
        ResultFormShared.ShowChartOptions(lstChartType.Text, GrpChart, Label2, Label3, Label4, Label5, Rotation, Inclination,
                                          ChkRotate, CmdMagnify, lstLabelStyle, LstDoughNutRadius, lstDrawingStyle, Funnel1)
        ' Drawing comes last, after the option controls are set, so ChartTypeCases reads the
        ' option values as they stand for the new type.
        ChartTypeCases()
    End Sub

    ''' <summary>
    ''' Draws the chart of the chosen view with the type picked in lstChartType, the X and Y
    ''' columns and the chart options.
    ''' </summary>
    Private Sub ChartTypeCases()
        Dim Current As System.Windows.Forms.DataVisualization.Charting.Chart = CurrentChart()
        ' With no chart for the view, as for "--None--", nothing is drawn, and the cursor and
        ' progress bar are left as they were.
        If Current Is Nothing Then Exit Sub
        ' The wait cursor and progress bar bracket only the ApplyChartType call, and both are
        ' reset right after it returns.
        Me.Cursor = Cursors.WaitCursor
        GlobalVariable1.STartProgressBar()
        ' The option values are read fresh from the controls on each call, as SelectedItem objects
        ' rather than text. title1 is passed along for ApplyChartType to use with the chart.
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
        ' The False argument makes ExportTabGrids cover every tab with rows; Btn_Export passes
        ' True for the tab on view. Each returned sheet name goes into both lists. Neither list is
        ' cleared here, so repeated calls keep adding names, duplicates included.
        For Each SheetName As String In ResultFormShared.ExportTabGrids(TabControl1, False)
            AryClassifyFld.Add(SheetName)
            AryClassifyDel.Add(SheetName)
        Next
    End Sub

    ''' <summary>
    ''' Exports the grid of the tab on view to a new sheet named after the tab.
    ''' </summary>
    Private Sub Btn_Export_Click(sender As Object, e As EventArgs) Handles Btn_Export.Click
        ' The returned sheet names are discarded, so sheets made by this button do not appear in
        ' AryClassifyFld or AryClassifyDel. They are left out of the copy and delete steps that
        ' the calling analysis runs on those lists.
        ResultFormShared.ExportTabGrids(TabControl1, True)
    End Sub
End Class
