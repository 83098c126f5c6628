' Two click handlers. The first turns on drag-to-zoom and scrolling for one chart, chosen by the
' text of the Cbo_LoadTab selection. The second pushes results into an Excel sheet, shows the
' Charts dialog and then saves the active workbook. The zoom handler changes only how a chart area
' responds to the mouse, not its data, and those settings stay in place after the click. The Excel
' handler runs its steps in a fixed order and shows any exception in a message box instead of
' letting it escape the click. Option Compare Text makes every string = in this file
' case-insensitive, so "strata-1" and "Strata-1" pick the same chart.
Option Compare Text

Partial Public Class Frm_NumericAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each branch applies the same eleven settings to the "Default" chart area of exactly one
    ''' chart, so clicking twice re-applies identical values and other charts are left unchanged.
    ''' The handler assumes an item is selected, because ToString is called on SelectedItem directly
    ''' in every condition. If the selected text matches none of the eleven strings, nothing is
    ''' changed. Each target chart must have a chart area named "Default" for the name lookup to
    ''' succeed.
    ''' </summary>
    Private Sub CmdMagnify_Click(sender As Object, e As EventArgs) Handles CmdMagnify.Click
        ' The tab text maps to a chart one number higher than the stratum, so the charts are
        ' offset from the strata labels. For example, "Strata-All" goes to Chart1, "Strata-3" goes
        ' to Chart4, and "Statistics" goes to Chart11.
        If Cbo_LoadTab.SelectedItem.ToString = "Strata-All" Then
            ' Cursor selection and scale-view zooming work on a flat chart area, so 3D is switched
            ' off before they are enabled. It stays off after the click, so the chart no longer
            ' draws in 3D.
            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = False
            ' With user selection on, dragging the mouse over the plot marks a range on that axis.
            ' Because Zoomable is also set below, releasing the mouse zooms the view to that
            ' range.
            Chart1.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart1.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            ' Both cursors start at the axis value 4, in the axes' own units rather than in
            ' pixels.
            Chart1.ChartAreas("Default").CursorX.Position = 4
            Chart1.ChartAreas("Default").CursorY.Position = 4
            ' The scroll bars are drawn inside the plot area, so the plot does not shrink to make
            ' room for them when a zoom makes them appear.
            Chart1.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart1.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            ' Without Zoomable, a user selection would only be highlighted and the visible range
            ' would not change.
            Chart1.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart1.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            ' With ResetZoom, each scroll bar shows only the button that restores the full,
            ' unzoomed axis range.
            Chart1.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart1.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            ' AutoScroll moves the zoomed view when a selection is dragged past its visible edge,
            ' so a range wider than the current view can still be selected.
            Chart1.ChartAreas("Default").CursorX.AutoScroll = True
            Chart1.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-1" Then
            Chart2.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart2.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart2.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart2.ChartAreas("Default").CursorX.Position = 4
            Chart2.ChartAreas("Default").CursorY.Position = 4
            Chart2.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart2.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart2.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart2.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart2.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart2.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart2.ChartAreas("Default").CursorX.AutoScroll = True
            Chart2.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-2" Then
            Chart3.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart3.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart3.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart3.ChartAreas("Default").CursorX.Position = 4
            Chart3.ChartAreas("Default").CursorY.Position = 4
            Chart3.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart3.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart3.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart3.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart3.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart3.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart3.ChartAreas("Default").CursorX.AutoScroll = True
            Chart3.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-3" Then
            Chart4.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart4.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart4.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart4.ChartAreas("Default").CursorX.Position = 4
            Chart4.ChartAreas("Default").CursorY.Position = 4
            Chart4.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart4.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart4.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart4.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart4.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart4.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart4.ChartAreas("Default").CursorX.AutoScroll = True
            Chart4.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-4" Then
            Chart5.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart5.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart5.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart5.ChartAreas("Default").CursorX.Position = 4
            Chart5.ChartAreas("Default").CursorY.Position = 4
            Chart5.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart5.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart5.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart5.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart5.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart5.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart5.ChartAreas("Default").CursorX.AutoScroll = True
            Chart5.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-5" Then
            Chart6.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart6.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart6.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart6.ChartAreas("Default").CursorX.Position = 4
            Chart6.ChartAreas("Default").CursorY.Position = 4
            Chart6.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart6.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart6.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart6.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart6.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart6.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart6.ChartAreas("Default").CursorX.AutoScroll = True
            Chart6.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-6" Then
            Chart7.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart7.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart7.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart7.ChartAreas("Default").CursorX.Position = 4
            Chart7.ChartAreas("Default").CursorY.Position = 4
            Chart7.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart7.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart7.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart7.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart7.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart7.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart7.ChartAreas("Default").CursorX.AutoScroll = True
            Chart7.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-7" Then
            Chart8.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart8.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart8.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart8.ChartAreas("Default").CursorX.Position = 4
            Chart8.ChartAreas("Default").CursorY.Position = 4
            Chart8.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart8.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart8.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart8.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart8.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart8.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart8.ChartAreas("Default").CursorX.AutoScroll = True
            Chart8.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-8" Then
            Chart9.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart9.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart9.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart9.ChartAreas("Default").CursorX.Position = 4
            Chart9.ChartAreas("Default").CursorY.Position = 4
            Chart9.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart9.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart9.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart9.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart9.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart9.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart9.ChartAreas("Default").CursorX.AutoScroll = True
            Chart9.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Strata-9" Then
            Chart10.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart10.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart10.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart10.ChartAreas("Default").CursorX.Position = 4
            Chart10.ChartAreas("Default").CursorY.Position = 4
            Chart10.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart10.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart10.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart10.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart10.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart10.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart10.ChartAreas("Default").CursorX.AutoScroll = True
            Chart10.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            Chart11.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart11.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart11.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart11.ChartAreas("Default").CursorX.Position = 4
            Chart11.ChartAreas("Default").CursorY.Position = 4
            Chart11.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart11.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart11.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart11.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart11.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart11.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart11.ChartAreas("Default").CursorX.AutoScroll = True
            Chart11.ChartAreas("Default").CursorY.AutoScroll = True
        End If
    End Sub

    ''' <summary>
    ''' Fills the Excel sheet, opens the Charts dialog, then saves the active workbook. Every
    ''' failure is caught and reported to the user in a message box.
    ''' </summary>
    Private Sub Btn_Excel_Chart_Click(sender As Object, e As EventArgs) Handles Btn_Excel_Chart.Click
        ' The outer Try covers the sheet fill, the global load and the dialog. An exception in any
        ' of them skips every later step, including the save.
        Try
            ' Runs first, so the Charts dialog opens only after this call has returned without
            ' throwing.
            Call Load_to_Excel_Sheet()
            ' Runs after the sheet fill and before the dialog is created, so the dialog opens only
            ' once this call has also returned.
            Call GlobalVariable1.LoadGlobalVariables()
            ' A new Charts form is created on every click, so no state from an earlier dialog
            ' carries over through the form instance.
            Dim FrmChart As New Charts
            ' ShowDialog is modal and blocks this handler until the dialog is closed, so the save
            ' below happens only after the user is done with the charts.
            FrmChart.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is released here
            ' explicitly.
            FrmChart.Dispose()
            Try
                ' This saves whichever workbook is active when the dialog closes. A failed save,
                ' including the case where no workbook is open, is caught here on its own, and the
                ' click ends with a message.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Catch ex As Exception
                ' Only the exception text is shown. No retry is offered and the click ends with
                ' nothing else done.
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        Catch ex As Exception
            ' This reports a failure in the sheet fill, the global load or the dialog. At that
            ' point the workbook has not been saved in this click.
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
