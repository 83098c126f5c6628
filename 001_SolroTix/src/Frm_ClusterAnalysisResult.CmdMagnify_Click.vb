' Two click handlers for the cluster-analysis result form. The first finds the chart that matches
' the text chosen in Cbo_LoadTab, switches it to 2D and turns on mouse selection, zooming and
' scrolling on both axes. The second calls Load_to_Excel_Sheet, then
' GlobalVariable1.LoadGlobalVariables, then shows the Charts form as a modal dialog, and only
' after that dialog closes saves the active workbook of the add-in's Excel application. Option
' Compare Text makes every string "=" in this file case-insensitive, so a combo item of
' "cluster-all" still matches "Cluster-All".
Option Compare Text

Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools.Excel
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Tools


Partial Public Class Frm_ClusterAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each combo text picks one chart, shifted by one: "Cluster-All" goes to Chart1, "Cluster-N"
    ''' goes to Chart(N+1) (for example "Cluster-3" goes to Chart4), and "Statistics" goes to
    ''' Chart11. Any other text matches no branch and nothing changes. If nothing is selected,
    ''' SelectedItem is Nothing and ToString raises a NullReferenceException, which nothing in this
    ''' handler catches. The settings stay on the chart afterwards, so clicking again only reapplies
    ''' the same values.
    ''' </summary>
    Private Sub CmdMagnify_Click(sender As Object, e As EventArgs) Handles CmdMagnify.Click

        ' SelectedItem.ToString is evaluated again for each ElseIf until one matches. Under Option
        ' Compare Text a case difference still counts as a match, but extra spaces do not.
        If Cbo_LoadTab.SelectedItem.ToString = "Cluster-All" Then
            ' 3D is switched off before selection and zooming are set up, and the chart stays 2D
            ' afterwards. The notes in Btn_Excel_Chart_Click say a 3D chart does not convert
            ' properly to Excel, so this also affects what that handler exports.
            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = False
            ' With user selection on both cursors, a mouse drag marks a range on each axis.
            ' Because ScaleView.Zoomable is set to True below, releasing the drag zooms the view
            ' to that range.
            Chart1.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart1.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            ' Position is an axis value, not a pixel. Setting 4 on both cursors draws the
            ' crosshair at X = 4 and Y = 4 until the user clicks somewhere else.
            Chart1.ChartAreas("Default").CursorX.Position = 4
            Chart1.ChartAreas("Default").CursorY.Position = 4
            ' The scroll bars are drawn inside the chart area, over the plot, instead of outside
            ' it.
            Chart1.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart1.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            ' Without Zoomable, a drag would only highlight the range and would not change the
            ' visible range.
            Chart1.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart1.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            ' ResetZoom gives each scroll bar a button that undoes the zoom and shows the full
            ' axis again.
            Chart1.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart1.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            ' AutoScroll lets a selection dragged past the edge of a zoomed view scroll the view
            ' along with it.
            Chart1.ChartAreas("Default").CursorX.AutoScroll = True
            Chart1.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-1" Then
            ' "Cluster-1" goes to Chart2, not Chart1, because Chart1 holds the combined
            ' "Cluster-All" view. The thirteen settings are the same as in the first branch.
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


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-2" Then
            ' "Cluster-2" goes to Chart3. The settings are the same as in the other branches,
            ' including the crosshair at axis value 4 on both axes.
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

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-3" Then
            ' "Cluster-3" goes to Chart4. The settings are the same, so any change made to one
            ' branch has to be copied into all eleven branches to keep the charts consistent.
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


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-4" Then
            ' "Cluster-4" goes to Chart5. 3D is disabled first, and then selection, zoom and
            ' scrolling are enabled.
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


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-5" Then
            ' "Cluster-5" goes to Chart6. The chart area is looked up by the name "Default" on
            ' every line, so a chart whose area has another name would fail on the first lookup.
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

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-6" Then
            ' "Cluster-6" goes to Chart7. The settings are the same as in the other branches.
            Chart7.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart7.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart7.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart7.ChartAreas("Default").CursorX.Position = 4
            Chart7.ChartAreas("Default").CursorY.Position = 4
            Chart7.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart7.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart7.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart7.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart7.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart7.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart7.ChartAreas("Default").CursorX.AutoScroll = True
            Chart7.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-7" Then
            ' "Cluster-7" goes to Chart8. The settings are the same as in the other branches.
            Chart8.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart8.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart8.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart8.ChartAreas("Default").CursorX.Position = 4
            Chart8.ChartAreas("Default").CursorY.Position = 4
            Chart8.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart8.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart8.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart8.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart8.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart8.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart8.ChartAreas("Default").CursorX.AutoScroll = True
            Chart8.ChartAreas("Default").CursorY.AutoScroll = True


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-8" Then
            ' "Cluster-8" goes to Chart9. The settings are the same as in the other branches.
            Chart9.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart9.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart9.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart9.ChartAreas("Default").CursorX.Position = 4
            Chart9.ChartAreas("Default").CursorY.Position = 4
            Chart9.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart9.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart9.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart9.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart9.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart9.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart9.ChartAreas("Default").CursorX.AutoScroll = True
            Chart9.ChartAreas("Default").CursorY.AutoScroll = True


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Cluster-9" Then
            ' "Cluster-9" goes to Chart10, the last per-cluster chart. A tenth cluster item in the
            ' combo would match no branch.
            Chart10.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart10.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart10.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart10.ChartAreas("Default").CursorX.Position = 4
            Chart10.ChartAreas("Default").CursorY.Position = 4
            Chart10.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart10.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart10.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart10.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart10.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart10.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart10.ChartAreas("Default").CursorX.AutoScroll = True
            Chart10.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' "Statistics" goes to Chart11. It gets the same zoom setup as the cluster charts.
            Chart11.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart11.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart11.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart11.ChartAreas("Default").CursorX.Position = 4
            Chart11.ChartAreas("Default").CursorY.Position = 4
            Chart11.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart11.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart11.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart11.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart11.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart11.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart11.ChartAreas("Default").CursorX.AutoScroll = True
            Chart11.ChartAreas("Default").CursorY.AutoScroll = True
        End If

    End Sub

    ''' <summary>
    ''' The order of steps matters. If Load_to_Excel_Sheet throws, the global variables are not
    ''' loaded, the Charts dialog never opens and nothing is saved. The outer Catch then shows the
    ''' exception text.
    ''' </summary>
    Private Sub Btn_Excel_Chart_Click(sender As Object, e As EventArgs) Handles Btn_Excel_Chart.Click
        ''To insert charts to Microsoft Excel sheet
        ''Make sure to check the 3D properties of the chart
        ''if 3D chart then the chart will not convert properly
        Try
            ' This runs first, before the global variables are reloaded and before the Charts form
            ' is created.
            Call Load_to_Excel_Sheet()
            ' This is called after the Excel load and before the Charts form is constructed, so
            ' that form is created only after this call has returned.
            GlobalVariable1.LoadGlobalVariables()
            ' A new Charts form is created on each click, so no state from an earlier dialog is
            ' reused.
            Dim chartForm As New Charts
            ' ShowDialog blocks this handler until the user closes the dialog, so the save below
            ' runs only after that.
            chartForm.ShowDialog()
            ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it is
            ' released here explicitly.
            chartForm.Dispose()
            ' The save has its own empty Catch. Any failure here, such as ActiveWorkbook being
            ' Nothing, is ignored silently, and the user gets no message for it.
            Try
                ' The workbook is saved through the add-in's Globals.ThisAddIn.Application, which
                ' is the Excel instance hosting this form.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Catch ex As Exception

            End Try
        Catch ex As Exception
            ' Only the exception message is shown. The stack trace and the exception type are not
            ' displayed.
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
