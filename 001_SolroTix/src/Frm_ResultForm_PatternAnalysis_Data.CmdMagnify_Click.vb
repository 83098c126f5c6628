' Gives the user zoom, scroll and range selection on one of six charts, and pushes results out to
' an Excel workbook with a chart dialog. CmdMagnify_Click reads the text of Cbo_LoadTab and
' applies the same set of interaction settings to the matching chart's "Default" chart area.
' Btn_Excel_Chart_Click runs the sheet load, a refresh of GlobalVariable1 and a modal Charts
' dialog in that order, then saves the active workbook. The two handlers share no state in this
' file, apart from the form's controls.
Option Compare Text

Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps the combo text to a chart with an offset of one: "Quadrant-All" goes to Chart1,
    ''' "Quadrant-1" to "Quadrant-4" go to Chart2 to Chart5, and "Statistics" goes to Chart6. Any
    ''' other text matches no branch and leaves every chart unchanged. Each chart must have a chart
    ''' area named "Default", or the indexer throws.
    ''' </summary>
    Private Sub CmdMagnify_Click(sender As Object, e As EventArgs) Handles CmdMagnify.Click
        ' Option Compare Text makes these matches case-insensitive, so "quadrant-all" also selects
        ' Chart1. With nothing chosen, SelectedItem is Nothing and the handler returns without
        ' changing any chart.
        If Cbo_LoadTab.SelectedItem Is Nothing Then Exit Sub
        If Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-All" Then
            ' MS Chart supports cursor range selection and zooming only in 2D chart areas, so 3D
            ' is switched off before the other settings.
            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = False
            ' Dragging on the plot now selects a range on each axis. Because ScaleView is also
            ' made Zoomable below, releasing the drag zooms the view to that range.
            Chart1.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart1.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            ' Puts both cursors at axis value 4 in data units, not in pixels.
            Chart1.ChartAreas("Default").CursorX.Position = 4
            Chart1.ChartAreas("Default").CursorY.Position = 4

            ' Draws the scroll bars inside the plot area, so a zoomed chart does not shrink its
            ' plotting rectangle to fit them.
            Chart1.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart1.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            Chart1.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart1.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            ' Shows only the reset-zoom button on each scroll bar, giving the user a way back out
            ' of a zoom.
            Chart1.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart1.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            ' Scrolls the view when a selection is dragged past the edge of the zoomed range.
            Chart1.ChartAreas("Default").CursorX.AutoScroll = True
            Chart1.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-1" Then
            Chart2.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart2.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart2.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart2.ChartAreas("Default").CursorX.Position = 4
            Chart2.ChartAreas("Default").CursorY.Position = 4

            Chart2.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart2.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            Chart2.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart2.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            Chart2.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart2.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            Chart2.ChartAreas("Default").CursorX.AutoScroll = True
            Chart2.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-2" Then
            Chart3.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart3.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart3.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart3.ChartAreas("Default").CursorX.Position = 4
            Chart3.ChartAreas("Default").CursorY.Position = 4

            Chart3.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart3.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            Chart3.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart3.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            Chart3.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart3.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            Chart3.ChartAreas("Default").CursorX.AutoScroll = True
            Chart3.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-3" Then
            Chart4.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart4.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart4.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart4.ChartAreas("Default").CursorX.Position = 4
            Chart4.ChartAreas("Default").CursorY.Position = 4

            Chart4.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart4.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            Chart4.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart4.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            Chart4.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart4.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            Chart4.ChartAreas("Default").CursorX.AutoScroll = True
            Chart4.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-4" Then
            Chart5.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart5.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart5.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart5.ChartAreas("Default").CursorX.Position = 4
            Chart5.ChartAreas("Default").CursorY.Position = 4

            Chart5.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart5.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            Chart5.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart5.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            Chart5.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart5.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            Chart5.ChartAreas("Default").CursorX.AutoScroll = True
            Chart5.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Statistics" Then
            Chart6.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart6.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart6.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart6.ChartAreas("Default").CursorX.Position = 4
            Chart6.ChartAreas("Default").CursorY.Position = 4

            Chart6.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart6.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            Chart6.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart6.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            Chart6.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart6.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            Chart6.ChartAreas("Default").CursorX.AutoScroll = True
            Chart6.ChartAreas("Default").CursorY.AutoScroll = True
        End If
    End Sub
    ''' <summary>
    ''' Writes the results to the sheet, opens the chart dialog, and then saves the workbook, in
    ''' that order. If any step raises an exception, the steps after it are skipped and the user
    ''' is shown the error message.
    ''' </summary>
    Private Sub Btn_Excel_Chart_Click(sender As Object, e As EventArgs) Handles Btn_Excel_Chart.Click

        Try
            ' Any exception raised here jumps straight to the outer Catch. In that case the
            ' globals refresh, the dialog and the save do not run.
            Load_to_Excel_Sheet()

            ' Runs after the sheet load and before the dialog opens, so the dialog is created only
            ' after this call returns.
            GlobalVariable1.LoadGlobalVariables()

            ' ShowDialog blocks until the user closes the Charts form. The Using block then
            ' disposes it, so the save below always happens after the dialog is gone.
            Using fm As New Charts()
                fm.ShowDialog()
            End Using

            ' A failed save, including a Nothing ActiveWorkbook, is reported here. The dialog has
            ' already been shown by this point.
            Try
                ' Saves whatever workbook is active when the dialog closes. This may not be the
                ' workbook that was active when the handler started.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show("The workbook could not be saved: " & ex.Message)
            End Try
        Catch ex As Exception
            ' The outer handler only reports the error. It does not undo anything
            ' Load_to_Excel_Sheet already wrote, so a partly filled sheet can stay unsaved in the
            ' open workbook.
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try

    End Sub
End Class
