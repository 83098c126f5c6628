' Adds two button handlers to the date analysis result form. The magnify handler reads the text of
' the selected entry in Cbo_LoadTab and picks exactly one chart to change. It turns that chart's
' Default area flat and enables mouse range selection, zooming and reset-zoom scroll bars. The
' text maps to charts as follows: DateStrata-All to Chart1, DateStrata-1 to DateStrata-9 to Chart2
' to Chart10, and Statistics to Chart11. The export handler runs Load_to_Excel_Sheet and then
' LoadGlobalVariables, shows the Charts form modally and then saves the active workbook of the
' hosting Excel add-in. Option Compare Text makes every string test here case-insensitive.
Option Compare Text

Imports System.Management
Imports SolroTix.GlobalVariable1
Imports PRISAREX_PF
Imports System.Windows.Forms.DataVisualization.Charting
Imports Newtonsoft.Json

Partial Public Class Frm_DateAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the chart tied to the current selection is changed, and the other charts keep whatever
    ''' settings they had. A second click reapplies the same values, so repeated clicks leave the
    ''' chart as a single click does. SelectedItem is read again in each condition, and with nothing
    ''' selected it is Nothing, so the first ToString call raises before any chart is touched.
    ''' </summary>
    Private Sub CmdMagnify_Click(sender As Object, e As EventArgs) Handles CmdMagnify.Click
        ' Under Option Compare Text this test ignores case, so an item reading dateStrata-all also
        ' lands here. A selection matching none of the eleven texts falls through every branch,
        ' and the handler then changes nothing.
        If Cbo_LoadTab.SelectedItem.ToString = "DateStrata-All" Then
            ' 3D is switched off first because the chart control supports cursors and range
            ' selection only on 2D chart areas. With 3D left on, the settings that follow would
            ' not take visible effect.
            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = False
            ' With selection enabled on both axes, a mouse drag marks a rectangle. Because
            ' ScaleView.Zoomable is set below, releasing the drag zooms both axes to that range.
            Chart1.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart1.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            ' The cursor lines are placed at value 4.0 on each axis, measured in that axis's data
            ' units rather than in pixels.
            Chart1.ChartAreas("Default").CursorX.Position = 4.0
            Chart1.ChartAreas("Default").CursorY.Position = 4.0
            ' The scroll bars, which show once the view is zoomed, are drawn inside the plot area
            ' instead of beside it.
            Chart1.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart1.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            ' Zoomable lets the drag selection become a zoom of the scale view. Without it the
            ' selection is drawn, but the view keeps its full range.
            Chart1.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart1.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            ' ResetZoom leaves only the reset button on each scroll bar, and one click on it
            ' returns that axis to its full unzoomed range.
            Chart1.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart1.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            ' AutoScroll scrolls a zoomed view when a selection is dragged past its edge, so a
            ' range wider than the current view can still be marked.
            Chart1.ChartAreas("Default").CursorX.AutoScroll = True
            Chart1.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-1" Then
            Chart2.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart2.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart2.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart2.ChartAreas("Default").CursorX.Position = 4.0
            Chart2.ChartAreas("Default").CursorY.Position = 4.0
            Chart2.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart2.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart2.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart2.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart2.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart2.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart2.ChartAreas("Default").CursorX.AutoScroll = True
            Chart2.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-2" Then
            Chart3.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart3.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart3.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart3.ChartAreas("Default").CursorX.Position = 4.0
            Chart3.ChartAreas("Default").CursorY.Position = 4.0
            Chart3.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart3.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart3.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart3.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart3.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart3.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart3.ChartAreas("Default").CursorX.AutoScroll = True
            Chart3.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-3" Then
            Chart4.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart4.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart4.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart4.ChartAreas("Default").CursorX.Position = 4.0
            Chart4.ChartAreas("Default").CursorY.Position = 4.0
            Chart4.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart4.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart4.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart4.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart4.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart4.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart4.ChartAreas("Default").CursorX.AutoScroll = True
            Chart4.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-4" Then

            Chart5.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart5.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart5.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart5.ChartAreas("Default").CursorX.Position = 4.0
            Chart5.ChartAreas("Default").CursorY.Position = 4.0
            Chart5.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart5.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart5.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart5.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart5.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart5.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart5.ChartAreas("Default").CursorX.AutoScroll = True
            Chart5.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-5" Then
            Chart6.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart6.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart6.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart6.ChartAreas("Default").CursorX.Position = 4.0
            Chart6.ChartAreas("Default").CursorY.Position = 4.0
            Chart6.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart6.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart6.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart6.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart6.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart6.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart6.ChartAreas("Default").CursorX.AutoScroll = True
            Chart6.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-6" Then
            Chart7.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart7.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart7.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart7.ChartAreas("Default").CursorX.Position = 4.0
            Chart7.ChartAreas("Default").CursorY.Position = 4.0
            Chart7.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart7.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart7.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart7.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart7.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart7.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart7.ChartAreas("Default").CursorX.AutoScroll = True
            Chart7.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-7" Then
            Chart8.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart8.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart8.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart8.ChartAreas("Default").CursorX.Position = 4.0
            Chart8.ChartAreas("Default").CursorY.Position = 4.0
            Chart8.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart8.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart8.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart8.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart8.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart8.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart8.ChartAreas("Default").CursorX.AutoScroll = True
            Chart8.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-8" Then
            Chart9.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart9.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart9.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart9.ChartAreas("Default").CursorX.Position = 4.0
            Chart9.ChartAreas("Default").CursorY.Position = 4.0
            Chart9.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart9.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart9.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart9.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart9.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart9.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart9.ChartAreas("Default").CursorX.AutoScroll = True
            Chart9.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-9" Then
            Chart10.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart10.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart10.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart10.ChartAreas("Default").CursorX.Position = 4.0
            Chart10.ChartAreas("Default").CursorY.Position = 4.0
            Chart10.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart10.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart10.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart10.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart10.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart10.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart10.ChartAreas("Default").CursorX.AutoScroll = True
            Chart10.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then

            ' Statistics is the last text checked and maps to Chart11, the only target that is not
            ' a date stratum.
            Chart11.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart11.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart11.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart11.ChartAreas("Default").CursorX.Position = 4.0
            Chart11.ChartAreas("Default").CursorY.Position = 4.0
            Chart11.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart11.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart11.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart11.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart11.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart11.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart11.ChartAreas("Default").CursorX.AutoScroll = True
            Chart11.ChartAreas("Default").CursorY.AutoScroll = True

        End If
    End Sub
    ''' <summary>
    ''' The steps run strictly in sequence on the UI thread. Each must return before the next
    ''' starts, and ShowDialog blocks until the Charts form closes.
    ''' </summary>
    Private Sub Btn_Excel_Chart_Click(sender As Object, e As EventArgs) Handles Btn_Excel_Chart.Click
        ' Any exception from the sheet load, the globals or the dialog ends the handler with a
        ' message, and the save is then skipped.
        Try
            ' Load_to_Excel_Sheet runs before LoadGlobalVariables and before the Charts form is
            ' created. If the sheet load raises, neither the globals nor that form is prepared.
            Load_to_Excel_Sheet()
            LoadGlobalVariables()
            ' A new Charts instance is created on each click, and no earlier dialog instance is
            ' reused.
            Dim Ofrm As Charts
            Ofrm = New Charts
            Ofrm.ShowDialog()
            ' A form shown with ShowDialog is only hidden when it closes, not disposed. This
            ' explicit Dispose releases its window and controls before the save runs.
            Ofrm.Dispose()
            Try
                ' ActiveWorkbook is read at save time, after the dialog has closed, so the save
                ' applies to whichever workbook is active at that moment. A failed save is reported
                ' here and does not undo the sheet load or the dialog.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Catch ex As Exception
                ' This message names the save step apart from the outer export message, so the
                ' user can tell that the sheet load and the dialog finished and only saving
                ' failed.
                MessageBox.Show("The workbook could not be saved: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Catch ex As Exception
            MessageBox.Show("The results could not be exported: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
