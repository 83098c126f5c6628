' Enables mouse zoom and scrolling on one chart of the percentile analysis form, and exports the
' results to Excel before showing a chart dialog. The magnify handler compares the text selected
' in Cbo_LoadTab against fixed labels and tab page captions in an ElseIf chain. The first matching
' branch picks one of Chart1 to Chart12 and applies the same thirteen settings to that chart's
' "Default" chart area. The export handler runs a fixed sequence: fill the sheet, reload global
' variables, show the Charts dialog modally, dispose it, then save the active workbook. Option
' Compare Text governs every string comparison in the file.
Option Compare Text

Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel


Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only one chart is changed per click, and charts that are not picked keep whatever settings
    ''' they had. Percentile-All maps to Chart1, and the ten percentile ranges (or TabPages(0) to
    ''' TabPages(9)) map to Chart2 to Chart11. Statistics maps to Chart12. Text that matches no
    ''' branch changes nothing. Nothing is ever switched back off here, so a second click only
    ''' re-applies the same values.
    ''' </summary>
    Private Sub CmdMagnify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdMagnify.Click
        ' If nothing is selected, SelectedItem is Nothing and the click does nothing.
        If Cbo_LoadTab.SelectedItem Is Nothing Then Exit Sub
        ' Option Compare Text makes each "=" here ignore case, so "percentile-all" also matches.
        If Cbo_LoadTab.SelectedItem.ToString = "Percentile-All" Then
            ' Every branch turns 3D off before enabling the cursors and zoom, so these settings
            ' act on a flat 2D area. Each branch looks up ChartAreas("Default") by name, so every
            ' chart must contain an area named Default.
            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = False
            ' With user selection on, dragging across the plot marks a range on that axis.
            ' Combined with Zoomable below, the marked range becomes the new axis view.
            Chart1.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart1.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            ' Places both cursors at axis value 4, measured in the units of the data plotted on
            ' each axis.
            Chart1.ChartAreas("Default").CursorX.Position = 4
            Chart1.ChartAreas("Default").CursorY.Position = 4
            ' Puts the axis scroll bars inside the plot area instead of beside it.
            Chart1.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart1.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            ' Zoomable is what lets a drag selection change the visible range. Without it, the
            ' selection would only be marked and the view would stay the same.
            Chart1.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart1.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            ' ResetZoom shows a button on each scroll bar that resets the zoom, so the user can
            ' leave a zoomed view without any other control on the form.
            Chart1.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart1.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            ' AutoScroll lets the zoomed view scroll when the selection is dragged past the edge
            ' of what is currently shown.
            Chart1.ChartAreas("Default").CursorX.AutoScroll = True
            Chart1.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 1-10" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(0).Text Then
            ' Reached for the fixed label or for the caption of TabPages(0). Or evaluates both
            ' sides, so TabPages(0) is read even when the label already matched, and the tab
            ' control must have that page whenever this test runs.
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

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 11-20" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(1).Text Then
            ' "=" compares whole strings, so "Percentile: 1-10" never matches "Percentile: 11-20"
            ' here. Branch order still decides ties: if the caption of TabPages(1) equalled an
            ' earlier branch's text, that earlier branch would run and Chart3 would stay
            ' unchanged.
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

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 21-30" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(2).Text Then
            ' For example, choosing "percentile: 21-30" in any letter case fails the four earlier
            ' tests and lands here, so only Chart4 is configured.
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

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 31-40" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(3).Text Then
            ' Same settings for Chart5, chosen by the 31-40 label or the caption of TabPages(3).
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

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 41-50" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(4).Text Then
            ' Chart6 follows the same pattern, reached by the 41-50 label or the caption of
            ' TabPages(4).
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

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 51-60" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(5).Text Then
            ' Chart7 is set for the 51-60 label or the caption of TabPages(5). Any change to these
            ' settings has to be copied into every branch, because nothing is shared between them.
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

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 61-70" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(6).Text Then
            ' Chart8 is reached by the 61-70 label or the caption of TabPages(6).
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

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 71-80" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(7).Text Then
            ' Chart9 is reached by the 71-80 label or the caption of TabPages(7).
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

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 81-90" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(8).Text Then
            ' Chart10 is reached by the 81-90 label or the caption of TabPages(8).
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

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 91-100" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(9).Text Then
            ' This is the last range branch. In every range branch the tab index is two less than
            ' the chart number, here TabPages(9) with Chart11.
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


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' Statistics is matched only by its fixed label and never by a tab caption, like
            ' Percentile-All. Chart12 is configured only when that text, in any letter case, is
            ' selected.
            Chart12.ChartAreas("Default").Area3DStyle.Enable3D = False
            Chart12.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart12.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart12.ChartAreas("Default").CursorX.Position = 4
            Chart12.ChartAreas("Default").CursorY.Position = 4
            Chart12.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart12.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            Chart12.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart12.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            Chart12.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart12.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart12.ChartAreas("Default").CursorX.AutoScroll = True
            Chart12.ChartAreas("Default").CursorY.AutoScroll = True

        End If

    End Sub

    ''' <summary>
    ''' The steps run strictly in order inside one Try. A failure in an earlier step stops all later
    ''' steps, including the dialog and the save.
    ''' </summary>
    Private Sub Btn_Excel_Chart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Excel_Chart.Click
        Try
            ' If this step throws, the outer Catch ends the whole sequence. The dialog is then not
            ' shown and nothing is saved, and the user is shown the error message.
            Load_to_Excel_Sheet()
            ' Runs after the sheet is filled and before the Charts dialog is constructed, so the
            ' global values are reloaded by the time the dialog exists.
            GlobalVariable1.LoadGlobalVariables()
            Dim _Chart As New Charts
            ' ShowDialog is modal: this line blocks until the user closes the dialog, so the save
            ' below happens only after the dialog is gone.
            Call _Chart.ShowDialog()
            ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it is
            ' disposed explicitly once control returns here.
            _Chart.Dispose()
            Try
                ' ActiveWorkbook is Nothing when no workbook is open, which makes this line throw.
                ' That error and any save error are caught here and shown in a message, so the button
                ' still finishes normally after the dialog.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Catch ex As Exception
                ' The inner Catch shows only the save error's message text and swallows the
                ' exception, so the outer Catch is never reached for it.
                System.Windows.Forms.MessageBox.Show(ex.Message)

            End Try
        Catch ex As Exception
            ' Covers failures from filling the sheet, reloading globals, or creating and showing
            ' the dialog. Only the exception message is shown, and the handler then returns.
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
