' Handles two buttons on a percentile-results form that drives twelve chart controls. The magnify
' handler reads the text selected in Cbo_LoadTab and walks a chain of comparisons: first the
' all-percentile view, then ten percentile bands, then the statistics view. It turns on cursor
' selection, zooming and scroll bars in the Default chart area of the first chart whose label or
' tab page matches. The Excel handler runs an export and a global-variable load, hides this form
' while a modal Charts form is open, and then saves the active workbook. Option Compare Text makes
' every string = in this file case-insensitive, so the combo box text need not match the case of
' the literals or tab captions.
Option Compare Text

Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only one chart is changed per click, chosen by the first matching branch. Settings applied
    ''' to other charts by earlier clicks stay in place, and clicking again on the same selection
    ''' just reapplies the same values. An item must be selected, since ToString is called on
    ''' SelectedItem directly. A selection that matches no branch leaves every chart untouched.
    ''' </summary>
    Private Sub CmdMagnify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdMagnify.Click
        ' Matched only by this literal, not by a tab caption. With Option Compare Text a selection
        ' of "percentile-all" also lands here and configures Chart1.
        If Cbo_LoadTab.SelectedItem.ToString = "Percentile-All" Then
            ' Cursor range selection and scale-view zooming in the chart control act on
            ' two-dimensional chart areas, so 3D is switched off before the interactive settings
            ' are applied. Each chart referenced in this handler must contain a chart area named
            ' Default.
            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = False
            ' Letting the user drag a range on each axis is what feeds the zoom: with Zoomable set
            ' below, a completed drag selection becomes the new visible range of that axis.
            Chart1.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart1.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            ' Places both cursors at axis value 4 on the X and Y axes; the same value is used for
            ' every chart in this handler.
            Chart1.ChartAreas("Default").CursorX.Position = 4
            Chart1.ChartAreas("Default").CursorY.Position = 4
            ' Scroll bars appear once an axis is zoomed; these two lines draw them inside the plot
            ' area rather than beside it.
            Chart1.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart1.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
            ' Without Zoomable the drag selection would only be highlighted and the visible range
            ' would not change.
            Chart1.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart1.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
            ' The reset button on each scroll bar returns its axis to the full, unzoomed range, so
            ' the user can undo a zoom without another click on this button.
            Chart1.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            Chart1.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
            ' AutoScroll lets the view follow the cursor when a selection is dragged past the edge
            ' of a zoomed view.
            Chart1.ChartAreas("Default").CursorX.AutoScroll = True
            Chart1.ChartAreas("Default").CursorY.AutoScroll = True
        Else
            ' From here on each band also matches the caption of one tab page, checked in tab
            ' order: page 0 pairs with Chart2. Or evaluates both operands, so TabPages(0) is read
            ' even when the literal already matched, and TabControl1 must hold that page for the
            ' test to run.
            If Cbo_LoadTab.SelectedItem.ToString = "Percentile: 1-10" Or Cbo_LoadTab.SelectedItem.ToString = Me.TabControl1.TabPages(0).Text Then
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
            Else
                ' Page 1 and the 11-20 band pair with Chart3. Because the chain stops at the first
                ' match, a tab caption equal to an earlier band's text is handled by that earlier
                ' branch instead.
                If Cbo_LoadTab.SelectedItem.ToString = "Percentile: 11-20" Or Cbo_LoadTab.SelectedItem.ToString = Me.TabControl1.TabPages(1).Text Then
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
                Else
                    ' The chart number runs two ahead of the tab index: page 2 with Chart4, page 3
                    ' with Chart5, and so on to page 9 with Chart11.
                    If Cbo_LoadTab.SelectedItem.ToString = "Percentile: 21-30" Or Cbo_LoadTab.SelectedItem.ToString = Me.TabControl1.TabPages(2).Text Then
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
                    Else
                        ' Reaching this test means none of the earlier tests matched. Their Or
                        ' operands have still read TabPages(0) to TabPages(2), and page 3 must
                        ' exist as well.
                        If Cbo_LoadTab.SelectedItem.ToString = "Percentile: 31-40" Or Cbo_LoadTab.SelectedItem.ToString = Me.TabControl1.TabPages(3).Text Then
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
                        Else
                            ' Worked case: a selection of "Percentile: 41-50" fails the five
                            ' earlier tests, matches here and configures Chart6, the chart paired
                            ' with page 4.
                            If Cbo_LoadTab.SelectedItem.ToString = "Percentile: 41-50" Or Cbo_LoadTab.SelectedItem.ToString = Me.TabControl1.TabPages(4).Text Then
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
                            Else
                                ' Same settings as every other branch; only the target chart
                                ' differs. A change to the zoom behaviour has to be made in all
                                ' twelve blocks to keep the charts behaving alike.
                                If Cbo_LoadTab.SelectedItem.ToString = "Percentile: 51-60" Or Cbo_LoadTab.SelectedItem.ToString = Me.TabControl1.TabPages(5).Text Then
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
                                Else
                                    ' Page 6 and the 61-70 band pair with Chart8.
                                    If Cbo_LoadTab.SelectedItem.ToString = "Percentile: 61-70" Or Cbo_LoadTab.SelectedItem.ToString = Me.TabControl1.TabPages(6).Text Then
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
                                    Else
                                        ' Page 7 and the 71-80 band pair with Chart9; reaching
                                        ' this far has read TabPages(0) to TabPages(7).
                                        If Cbo_LoadTab.SelectedItem.ToString = "Percentile: 71-80" Or Cbo_LoadTab.SelectedItem.ToString = Me.TabControl1.TabPages(7).Text Then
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
                                        Else
                                            ' Example: a combo box entry equal to
                                            ' TabPages(8).Text, in any letter case, configures
                                            ' Chart10 even if it differs from the band literal.
                                            If Cbo_LoadTab.SelectedItem.ToString = "Percentile: 81-90" Or Cbo_LoadTab.SelectedItem.ToString = Me.TabControl1.TabPages(8).Text Then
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
                                            Else
                                                ' Last band test. It needs TabControl1 to have at
                                                ' least ten pages, index 0 to 9, for the chain to
                                                ' get past this point without an index error.
                                                If Cbo_LoadTab.SelectedItem.ToString = "Percentile: 91-100" Or Cbo_LoadTab.SelectedItem.ToString = Me.TabControl1.TabPages(9).Text Then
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
                                                Else
                                                    ' Statistics is matched by its literal only, with no
                                                    ' tab caption, and configures Chart12. Any other
                                                    ' text falls through all branches and the click does
                                                    ' nothing.
                                                    If Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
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
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The export and the global-variable load must both finish before the Charts form is created.
    ''' An exception in either one skips the form entirely and leaves this form visible.
    ''' </summary>
    Private Sub Btn_Excel_Chart_Click(sender As Object, e As EventArgs) Handles Btn_Excel_Chart.Click


        ' Any exception from the export, the global load or the Charts form is caught here and
        ' shown in a message.
        Try
            ' Runs first, so its work is complete before the global variables are loaded and the
            ' Charts form opens.
            Call Load_to_Excel_Sheet()

            ' Loaded after the export and before the form is constructed, so any values Charts
            ' reads from GlobalVariable1 when it is built are the refreshed ones.
            Call GlobalVariable1.LoadGlobalVariables()
            Dim WF = New Charts()

            ' Hidden rather than closed, so this form and its charts stay alive. Nothing in this
            ' handler shows it again, so it remains hidden after the Charts dialog closes.
            Me.Hide()
            ' ShowDialog blocks until the Charts form closes, which is what holds back the
            ' workbook save until the user is done with that form.
            WF.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is released
            ' explicitly here.
            WF.Dispose()
            ' ActiveWorkbook is read after the dialog closes, so the save goes to whichever
            ' workbook is active at that moment. If no workbook is open or the save fails, the
            ' error is shown in a message and the click ends normally.
            Try
                ' Globals.ThisAddIn.Application is the host Excel application of the add-in.
                ' Because this save sits in its own Try, a save error is reported here and never
                ' reaches the outer Catch; either way only ex.Message is shown.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)

            End Try

        Catch ex As Exception
            ' Only the message text is shown; the exception type and stack trace are not
            ' displayed, and the handler returns without retrying any step.
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
