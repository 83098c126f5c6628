' Two button handlers for the quarterly analysis result form. The first reads the text chosen in
' Cbo_LoadTab, picks the matching chart and switches its "Default" chart area to interactive range
' selection and zooming. The second runs a fixed sequence: fill an Excel sheet, reload global
' variables, show the Charts dialog modally, then save the active workbook. Option Compare Text
' makes every "=" string test below ignore case, so a combo item "quarter-2" still selects its
' branch.
Option Compare Text

Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms
Partial Public Class Frm_Quarterly_Analysis_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Item to chart: "All" uses Chart1, "Quarter-1" to "Quarter-4" use Chart2 to Chart5, and
    ''' "Statistics" uses Chart6. Any other item leaves all charts unchanged. A selection must
    ''' exist, because SelectedItem.ToString is called with no Nothing check. The settings only
    ''' switch zooming on and nothing here switches it off, so pressing the button again re-applies
    ''' the same values.
    ''' </summary>
    Private Sub CmdMagnify_Click(sender As Object, e As EventArgs) Handles CmdMagnify.Click

        ' All six branches set the same eleven properties in the same order, so a change to one
        ' branch has to be repeated in the other five.
        If Cbo_LoadTab.SelectedItem.ToString = "All" Then
            ' Turns off the 3D view so the chart area is drawn flat before the cursors and scale
            ' views are set up for interaction.
            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = False
            ' With user selection on both cursors and Zoomable on both scale views, a mouse drag
            ' selects a range and the axis view zooms to that range.
            Chart1.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart1.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            ' Places both cursors at axis value 4. Position is measured in axis values, not
            ' pixels.
            Chart1.ChartAreas("Default").CursorX.Position = 4
            Chart1.ChartAreas("Default").CursorY.Position = 4

            ' Draws the scroll bars inside the plot area rather than beside it, so they overlap
            ' the plotted data.
            Chart1.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart1.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True


            ' Without Zoomable, a drag only marks a range and the view does not change.
            Chart1.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart1.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            ' The scroll bars show only the reset-zoom button, which returns the axis to its full
            ' unzoomed view.
            Chart1.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart1.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            ' AutoScroll scrolls the zoomed view when a selection drag goes past the visible edge.
            Chart1.ChartAreas("Default").CursorX.AutoScroll = True
            Chart1.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quarter-1" Then
            ' The chart number is one more than the quarter number, so "Quarter-1" uses Chart2 and
            ' "Quarter-3" uses Chart4.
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


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quarter-2" Then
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


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quarter-3" Then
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


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quarter-4" Then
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


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' "Statistics" uses the last chart, Chart6.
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
    ''' The steps depend on their order. The sheet is filled before the globals are reloaded and the
    ''' dialog opens. The dialog is modal, so the save runs only after the user closes it.
    ''' </summary>
    Private Sub Btn_Excel_Chart_Click(sender As Object, e As EventArgs) Handles Btn_Excel_Chart.Click
        ' An exception in any step ends the handler and shows its message. The remaining steps do
        ' not run.
        Try
            Load_to_Excel_Sheet()
            GlobalVariable1.LoadGlobalVariables()
            ' The Using block disposes the dialog as soon as ShowDialog returns.
            Using CD As New Charts
                CD.ShowDialog()
            End Using

            ' This inner Try catches any save failure and does nothing with it. A failed save
            ' shows no message, and the outer Catch never sees it.
            Try
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Catch ex1 As Exception
            End Try
        Catch ex As Exception
            ' Shows only the exception message text. The exception type and stack trace are not
            ' displayed.
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
