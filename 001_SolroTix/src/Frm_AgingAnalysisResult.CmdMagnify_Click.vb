Option Compare Text

Partial Public Class Frm_AgingAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks one chart by the text of the selected combo item and turns on range selection, zooming
    ''' and scrolling in its "Default" chart area. "AgingRule-All" maps to Chart1, "AgingRule-N" to
    ''' Chart(N+1), and "Statistics" to Chart11. Any other text changes nothing. With no item
    ''' selected, SelectedItem is Nothing and the click changes nothing. Each click
    ''' only sets these properties again, so repeated clicks leave the chart in the same state.
    ''' </summary>
    Private Sub CmdMagnify_Click(sender As Object, e As EventArgs) Handles CmdMagnify.Click
        If Cbo_LoadTab.SelectedItem Is Nothing Then Exit Sub
        '===================AGGREGATION (AGING RULE - ALL)==========================
        If Cbo_LoadTab.SelectedItem.ToString = "AgingRule-All" Then
            ' Cursors and zooming in the chart control work on 2D chart areas, so 3D is turned off
            ' before the other settings. Every chart must have a chart area named "Default", or
            ' the name lookup fails.
            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = False
            ' With selection on, a mouse drag marks a range on each axis, and because the views
            ' are zoomable the view zooms to that range.
            Chart1.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart1.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True

            'Sets the default position of the Axis X and Y lines.
            Chart1.ChartAreas("Default").CursorX.Position = 4
            ' Position is in axis values, not pixels, so where the cursor lines appear depends on
            ' the scale of each axis.
            Chart1.ChartAreas("Default").CursorY.Position = 4

            'Gives a special sliding scale bar within the chart bar.
            Chart1.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            ' The scroll bars are drawn inside the plot area, which keeps the chart from shrinking
            ' when they appear after a zoom.
            Chart1.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            ' Allow user scrolling and zooming
            Chart1.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart1.ChartAreas("Default").AxisY.ScaleView.Zoomable = True


            ' With ResetZoom as the button style, the scroll bar shows only the button that
            ' restores the full, unzoomed view.
            Chart1.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart1.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom

            ' AutoScroll moves the view when a selection is dragged past its edge, so a range can
            ' reach beyond what is visible.
            Chart1.ChartAreas("Default").CursorX.AutoScroll = True
            Chart1.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-1" Then
            ' The chart number here is one higher than the rule number, because Chart1 holds the
            ' "All" view. The settings below match the Chart1 branch.
            Chart2.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart2.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart2.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True

            'Sets the default position of the Axis X and Y lines.
            Chart2.ChartAreas("Default").CursorX.Position = 4
            Chart2.ChartAreas("Default").CursorY.Position = 4

            'Gives a special sliding scale bar within the chart bar.
            Chart2.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart2.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            ' Allow user scrolling and zooming
            Chart2.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart2.ChartAreas("Default").AxisY.ScaleView.Zoomable = True


            Chart2.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart2.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom

            Chart2.ChartAreas("Default").CursorX.AutoScroll = True
            Chart2.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-2" Then
            Chart3.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart3.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart3.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True

            'Sets the default position of the Axis X and Y lines.
            Chart3.ChartAreas("Default").CursorX.Position = 4
            Chart3.ChartAreas("Default").CursorY.Position = 4

            'Gives a special sliding scale bar within the chart bar.
            Chart3.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart3.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            ' Allow user scrolling and zooming
            Chart3.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart3.ChartAreas("Default").AxisY.ScaleView.Zoomable = True


            Chart3.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart3.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom

            Chart3.ChartAreas("Default").CursorX.AutoScroll = True
            Chart3.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-3" Then
            Chart4.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart4.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart4.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True

            'Sets the default position of the Axis X and Y lines.
            Chart4.ChartAreas("Default").CursorX.Position = 4
            Chart4.ChartAreas("Default").CursorY.Position = 4

            'Gives a special sliding scale bar within the chart bar.
            Chart4.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart4.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            ' Allow user scrolling and zooming
            Chart4.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart4.ChartAreas("Default").AxisY.ScaleView.Zoomable = True


            Chart4.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart4.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom

            Chart4.ChartAreas("Default").CursorX.AutoScroll = True
            Chart4.ChartAreas("Default").CursorY.AutoScroll = True


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-4" Then
            Chart5.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart5.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart5.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True

            'Sets the default position of the Axis X and Y lines.
            Chart5.ChartAreas("Default").CursorX.Position = 4
            Chart5.ChartAreas("Default").CursorY.Position = 4

            'Gives a special sliding scale bar within the chart bar.
            Chart5.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart5.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            ' Allow user scrolling and zooming
            Chart5.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart5.ChartAreas("Default").AxisY.ScaleView.Zoomable = True


            Chart5.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart5.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom

            Chart5.ChartAreas("Default").CursorX.AutoScroll = True
            Chart5.ChartAreas("Default").CursorY.AutoScroll = True


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-5" Then
            Chart6.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart6.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart6.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True

            'Sets the default position of the Axis X and Y lines.
            Chart6.ChartAreas("Default").CursorX.Position = 4
            Chart6.ChartAreas("Default").CursorY.Position = 4

            'Gives a special sliding scale bar within the chart bar.
            Chart6.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart6.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            ' Allow user scrolling and zooming
            Chart6.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart6.ChartAreas("Default").AxisY.ScaleView.Zoomable = True


            Chart6.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart6.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom

            Chart6.ChartAreas("Default").CursorX.AutoScroll = True
            Chart6.ChartAreas("Default").CursorY.AutoScroll = True


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-6" Then
            Chart7.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart7.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart7.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True

            'Sets the default position of the Axis X and Y lines.
            Chart7.ChartAreas("Default").CursorX.Position = 4
            Chart7.ChartAreas("Default").CursorY.Position = 4

            'Gives a special sliding scale bar within the chart bar.
            Chart7.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart7.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            ' Allow user scrolling and zooming
            Chart7.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart7.ChartAreas("Default").AxisY.ScaleView.Zoomable = True


            Chart7.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart7.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom

            Chart7.ChartAreas("Default").CursorX.AutoScroll = True
            Chart7.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-7" Then
            Chart8.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart8.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart8.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True

            'Sets the default position of the Axis X and Y lines.
            Chart8.ChartAreas("Default").CursorX.Position = 4
            Chart8.ChartAreas("Default").CursorY.Position = 4

            'Gives a special sliding scale bar within the chart bar.
            Chart8.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart8.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            ' Allow user scrolling and zooming
            Chart8.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart8.ChartAreas("Default").AxisY.ScaleView.Zoomable = True


            Chart8.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart8.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom

            Chart8.ChartAreas("Default").CursorX.AutoScroll = True
            Chart8.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-8" Then
            Chart9.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart9.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart9.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True

            'Sets the default position of the Axis X and Y lines.
            Chart9.ChartAreas("Default").CursorX.Position = 4
            Chart9.ChartAreas("Default").CursorY.Position = 4

            'Gives a special sliding scale bar within the chart bar.
            Chart9.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart9.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            ' Allow user scrolling and zooming
            Chart9.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart9.ChartAreas("Default").AxisY.ScaleView.Zoomable = True


            Chart9.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart9.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom

            Chart9.ChartAreas("Default").CursorX.AutoScroll = True
            Chart9.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-9" Then
            Chart10.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart10.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart10.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True

            'Sets the default position of the Axis X and Y lines.
            Chart10.ChartAreas("Default").CursorX.Position = 4
            Chart10.ChartAreas("Default").CursorY.Position = 4

            'Gives a special sliding scale bar within the chart bar.
            Chart10.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart10.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            ' Allow user scrolling and zooming
            Chart10.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart10.ChartAreas("Default").AxisY.ScaleView.Zoomable = True


            Chart10.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart10.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom

            Chart10.ChartAreas("Default").CursorX.AutoScroll = True
            Chart10.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' The statistics view gets the same settings as the aging-rule charts.
            Chart11.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart11.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart11.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True

            'Sets the default position of the Axis X and Y lines.
            Chart11.ChartAreas("Default").CursorX.Position = 4
            Chart11.ChartAreas("Default").CursorY.Position = 4

            'Gives a special sliding scale bar within the chart bar.
            Chart11.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart11.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            ' Allow user scrolling and zooming
            Chart11.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart11.ChartAreas("Default").AxisY.ScaleView.Zoomable = True


            Chart11.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart11.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom

            Chart11.ChartAreas("Default").CursorX.AutoScroll = True
            Chart11.ChartAreas("Default").CursorY.AutoScroll = True


        End If

    End Sub

    ''' <summary>
    ''' Runs the steps in a fixed order: export to the sheet, load global values, open the chart
    ''' picker, then save. An exception in any of the first three steps ends the handler with a
    ''' message, so later steps are skipped.
    ''' </summary>
    Private Sub Btn_Excel_Chart_Click(sender As Object, e As EventArgs) Handles Btn_Excel_Chart.Click
        Try
            ' The export comes first, so the sheet has data before the chart picker opens.
            Load_to_Excel_Sheet() 'EXport into Excel work sheets
            GlobalVariable1.LoadGlobalVariables()
            Dim Charts As New Charts
            ' ShowDialog blocks until the picker is closed, so the save below runs only after
            ' that.
            Charts.ShowDialog()
            Charts.Dispose()

            ' The save has its own handler, so a failed save is ignored without affecting the
            ' steps already done. With no active workbook, ActiveWorkbook is Nothing and the call
            ' throws into this handler.
            Try
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Catch ex As Exception
            End Try
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub


End Class
