' Turns on mouse zooming for one of six charts, and exports chart data to the Excel workbook of
' the hosting add-in. The magnify handler picks a chart from the text selected in Cbo_LoadTab and
' applies the same cursor, zoom and scrollbar settings to that chart's "Default" chart area. Those
' settings stay on the chart after the handler ends. The export handler runs a fixed sequence:
' fill the sheet, load global values, show the Charts dialog modally, then save the active
' workbook. Save failures are reported apart from earlier failures. Option Compare Text makes
' every label comparison below case-insensitive.
Option Compare Text

Imports ExpandableGridView
Imports Wincer_HtmlTextEditor
Imports Microsoft.Office.Interop
Imports System.Drawing.Bitmap
Imports System.Windows.Forms.DataVisualization.Charting
Imports WINCER_PF

Partial Public Class Frm_ResultForm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only one chart changes per click, and clicking again reapplies identical values. Each chart
    ''' must have a chart area named "Default" for the lookup by name to succeed.
    ''' </summary>
    Private Sub CmdMagnify_Click(sender As Object, e As EventArgs) Handles CmdMagnify.Click
        ' Labels map to charts with an offset of one: "Quadrant-All" goes to Chart1, "Quadrant-1"
        ' to Chart2, and so on to "Quadrant-4" at Chart5, with "Statistics" at Chart6. Under
        ' Option Compare Text, "quadrant-all" also matches this branch. Any label outside the six
        ' falls through and changes nothing.
        If Cbo_LoadTab.SelectedItem.ToString = "Quadrant-All" Then
            ' The area is drawn flat before selection and zoom are switched on, so a mouse range
            ' maps straight onto the plain X and Y axes.
            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = False
            ' With user selection on, dragging the mouse marks an X and Y range. Because both
            ' scale views are made zoomable below, releasing the drag zooms to that range.
            Chart1.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart1.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            ' Cursor positions are given in axis values, so both cursors start at value 4 on their
            ' own axis.
            Chart1.ChartAreas("Default").CursorX.Position = 4
            Chart1.ChartAreas("Default").CursorY.Position = 4
            ' Scrollbars are drawn inside the plot area instead of beside it, so showing them
            ' takes no extra room from the chart.
            Chart1.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart1.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart1.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart1.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            ' The ResetZoom style puts a button on each scrollbar that returns that axis to its
            ' full, unzoomed range.
            Chart1.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart1.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            ' AutoScroll moves the zoomed view when the cursor is dragged past its edge.
            Chart1.ChartAreas("Default").CursorX.AutoScroll = True
            Chart1.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-1" Then
            Chart2.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart2.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart2.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart2.ChartAreas("Default").CursorX.Position = 4
            Chart2.ChartAreas("Default").CursorY.Position = 4
            Chart2.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart2.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart2.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart2.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart2.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart2.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart2.ChartAreas("Default").CursorX.AutoScroll = True
            Chart2.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-2" Then
            Chart3.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart3.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart3.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart3.ChartAreas("Default").CursorX.Position = 4
            Chart3.ChartAreas("Default").CursorY.Position = 4
            Chart3.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart3.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart3.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart3.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart3.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart3.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart3.ChartAreas("Default").CursorX.AutoScroll = True
            Chart3.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-3" Then
            Chart4.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart4.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart4.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart4.ChartAreas("Default").CursorX.Position = 4
            Chart4.ChartAreas("Default").CursorY.Position = 4
            Chart4.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart4.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart4.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart4.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart4.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart4.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart4.ChartAreas("Default").CursorX.AutoScroll = True
            Chart4.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quadrant-4" Then
            Chart5.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart5.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart5.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart5.ChartAreas("Default").CursorX.Position = 4
            Chart5.ChartAreas("Default").CursorY.Position = 4
            Chart5.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart5.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart5.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart5.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart5.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart5.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart5.ChartAreas("Default").CursorX.AutoScroll = True
            Chart5.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            Chart6.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart6.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart6.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart6.ChartAreas("Default").CursorX.Position = 4
            Chart6.ChartAreas("Default").CursorY.Position = 4
            Chart6.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart6.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart6.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart6.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart6.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart6.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart6.ChartAreas("Default").CursorX.AutoScroll = True
            Chart6.ChartAreas("Default").CursorY.AutoScroll = True
        End If
    End Sub

    ''' <summary>
    ''' The steps run strictly in order, each after the previous one finishes. An exception in the
    ''' sheet load, the global load or the dialog skips every later step, including the save, and
    ''' ends in one message.
    ''' </summary>
    Private Sub Btn_Excel_Chart_Click(sender As Object, e As EventArgs) Handles Btn_Excel_Chart.Click
        Try
            Call Load_to_Excel_Sheet()

            ' Global values are loaded after the sheet is filled and before the dialog is created.
            GlobalVariable1.LoadGlobalVariables()

            ' ShowDialog blocks until the dialog closes, so the save runs only after the user is
            ' done with it. Dispose is called explicitly because a form shown with ShowDialog is
            ' not disposed when it closes.
            Dim MyTicker As New Charts
            MyTicker.ShowDialog()
            MyTicker.Dispose()

            ' The save has its own handler, so a failed save shows its own message and never
            ' reaches the outer handler.
            Try
                ' ActiveWorkbook is whichever workbook is active in the Excel instance hosting the
                ' add-in at the moment the dialog closes.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show("The workbook could not be saved: " & ex.Message)

            End Try

        Catch ex As Exception
            ' Catches failures from the steps before the save and shows a fixed prefix joined with
            ' the exception text.
            System.Windows.Forms.MessageBox.Show("The chart export could not be completed: " & ex.Message)

        End Try
    End Sub

End Class
