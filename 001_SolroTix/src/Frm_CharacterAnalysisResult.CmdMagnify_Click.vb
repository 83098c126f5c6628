' Turns on drag-to-zoom for one chart of the results form, chosen by the text of the item selected
' in Cbo_LoadTab, and exports results to Excel before showing a chart dialog and saving the active
' workbook. The magnify handler maps each tab name to one of eleven charts and applies the same
' fixed set of cursor, scrollbar and scale-view settings to that chart's area named "Default". The
' export handler runs its steps strictly in sequence, and the workbook save comes only after the
' modal chart form has closed. Option Compare Text makes every tab-name comparison below
' case-insensitive, so "charstrata-all" takes the same branch as "CharStrata-All".
Option Compare Text
Imports Microsoft.Office.Interop
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class Frm_CharacterAnalysisResult
    Inherits System.Windows.Forms.Form

    '------------------------------------------------------------------------------------------------------------
    Private Sub CmdMagnify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdMagnify.Click

        ' Branches are tested top to bottom and at most one runs. "CharStrata-All" maps to Chart1,
        ' "CharStrata-n" maps to Chart(n+1), so "CharStrata-3" reaches Chart4, and "Statistics"
        ' maps to Chart11. Any other item text falls through with no chart changed. SelectedItem
        ' is read again for each test, so an item must be selected before the button is clicked.
        ' Every branch looks up its area by the name "Default", so each chart needs an area with
        ' exactly that name.
        If Cbo_LoadTab.SelectedItem.ToString = "CharStrata-All" Then
            ' We want to enable the user to select a section of the chart.
            ' Setting the IsUserSelectionEnabled properties to "True" won't help
            ' since the chart area needs to be 2D.
            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = False

            ' Enable range selection and zooming end user interface
            Chart1.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart1.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            ' Places both cursors at the axis value 4, not at a pixel offset, so where the cursor
            ' lines appear depends on each axis's current scale.
            Chart1.ChartAreas("Default").CursorX.Position = 4
            Chart1.ChartAreas("Default").CursorY.Position = 4
            ' Draws the scrollbars inside the chart area rather than outside it, for both axes.
            Chart1.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart1.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            ' Zoomable lets a finished cursor selection zoom the axis view to the selected range;
            ' without it, a drag only marks a range and the view does not change.
            Chart1.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart1.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            ' Set automatic zooming
            Chart1.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart1.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            ' Set automatic scrolling of the cursor
            Chart1.ChartAreas("Default").CursorX.AutoScroll = True
            Chart1.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-1" Then
            ' "CharStrata-1" reaches Chart2 and gets the same values as the Chart1 branch. Here
            ' too, 3D is switched off before any cursor setting, because selection needs a flat
            ' area.
            Chart2.ChartAreas("Default").Area3DStyle.Enable3D = False

            ' Enable range selection and zooming end user interface
            Chart2.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart2.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart2.ChartAreas("Default").CursorX.Position = 4
            Chart2.ChartAreas("Default").CursorY.Position = 4
            Chart2.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart2.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            Chart2.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart2.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            ' Set automatic zooming
            Chart2.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart2.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            ' Set automatic scrolling of the cursor
            Chart2.ChartAreas("Default").CursorX.AutoScroll = True
            Chart2.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-2" Then
            ' "CharStrata-2" reaches Chart3 by the n+1 rule; the steps and values match the
            ' branches above one for one.
            Chart3.ChartAreas("Default").Area3DStyle.Enable3D = False

            ' Enable range selection and zooming end user interface
            Chart3.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart3.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart3.ChartAreas("Default").CursorX.Position = 4
            Chart3.ChartAreas("Default").CursorY.Position = 4
            Chart3.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart3.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            Chart3.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart3.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            ' Set automatic zooming
            Chart3.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart3.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            ' Set automatic scrolling of the cursor
            Chart3.ChartAreas("Default").CursorX.AutoScroll = True
            Chart3.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-3" Then
            ' "CharStrata-3" reaches Chart4. The eleven branches are copies of each other, so a
            ' changed value in one branch has to be copied to the other ten to keep the charts
            ' behaving alike.
            Chart4.ChartAreas("Default").Area3DStyle.Enable3D = False

            ' Enable range selection and zooming end user interface
            Chart4.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart4.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart4.ChartAreas("Default").CursorX.Position = 4
            Chart4.ChartAreas("Default").CursorY.Position = 4
            Chart4.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart4.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            Chart4.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart4.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            ' Set automatic zooming
            Chart4.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart4.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            ' Set automatic scrolling of the cursor
            Chart4.ChartAreas("Default").CursorX.AutoScroll = True
            Chart4.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-4" Then
            ' "CharStrata-4" reaches Chart5, with the same 2D switch, cursor position 4, inside
            ' scrollbars, zoomable views, reset button and auto-scroll.
            Chart5.ChartAreas("Default").Area3DStyle.Enable3D = False
            ' Enable range selection and zooming end user interface
            Chart5.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart5.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart5.ChartAreas("Default").CursorX.Position = 4
            Chart5.ChartAreas("Default").CursorY.Position = 4
            Chart5.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart5.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            Chart5.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart5.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            ' Set automatic zooming
            Chart5.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart5.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            ' Set automatic scrolling of the cursor
            Chart5.ChartAreas("Default").CursorX.AutoScroll = True
            Chart5.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-5" Then
            ' "CharStrata-5" reaches Chart6; only the chart differs from the branches above.
            Chart6.ChartAreas("Default").Area3DStyle.Enable3D = False
            ' Enable range selection and zooming end user interface
            Chart6.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart6.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart6.ChartAreas("Default").CursorX.Position = 4
            Chart6.ChartAreas("Default").CursorY.Position = 4
            Chart6.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart6.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            Chart6.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart6.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            ' Set automatic zooming
            Chart6.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart6.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            ' Set automatic scrolling of the cursor
            Chart6.ChartAreas("Default").CursorX.AutoScroll = True
            Chart6.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-6" Then

            ' "CharStrata-6" reaches Chart7 under the same n+1 mapping.
            Chart7.ChartAreas("Default").Area3DStyle.Enable3D = False
            ' Enable range selection and zooming end user interface
            Chart7.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart7.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart7.ChartAreas("Default").CursorX.Position = 4
            Chart7.ChartAreas("Default").CursorY.Position = 4
            Chart7.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart7.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            Chart7.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart7.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            ' Set automatic zooming
            Chart7.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart7.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            ' Set automatic scrolling of the cursor
            Chart7.ChartAreas("Default").CursorX.AutoScroll = True
            Chart7.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-7" Then
            ' "CharStrata-7" reaches Chart8; the settings again start with the switch to 2D.
            Chart8.ChartAreas("Default").Area3DStyle.Enable3D = False

            ' Enable range selection and zooming end user interface
            Chart8.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart8.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart8.ChartAreas("Default").CursorX.Position = 4
            Chart8.ChartAreas("Default").CursorY.Position = 4
            Chart8.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart8.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            Chart8.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart8.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            ' Set automatic zooming
            Chart8.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart8.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            ' Set automatic scrolling of the cursor
            Chart8.ChartAreas("Default").CursorX.AutoScroll = True
            Chart8.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-8" Then
            ' "CharStrata-8" reaches Chart9.
            Chart9.ChartAreas("Default").Area3DStyle.Enable3D = False
            ' Enable range selection and zooming end user interface
            Chart9.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart9.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart9.ChartAreas("Default").CursorX.Position = 4
            Chart9.ChartAreas("Default").CursorY.Position = 4
            Chart9.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart9.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            Chart9.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart9.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            ' Set automatic zooming
            Chart9.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart9.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            ' Set automatic scrolling of the cursor
            Chart9.ChartAreas("Default").CursorX.AutoScroll = True
            Chart9.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-9" Then
            ' "CharStrata-9" is the last numbered name and reaches Chart10, one past the number in
            ' the name.
            Chart10.ChartAreas("Default").Area3DStyle.Enable3D = False
            ' Enable range selection and zooming end user interface
            Chart10.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart10.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart10.ChartAreas("Default").CursorX.Position = 4
            Chart10.ChartAreas("Default").CursorY.Position = 4
            Chart10.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart10.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            Chart10.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart10.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            ' Set automatic zooming
            Chart10.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart10.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            ' Set automatic scrolling of the cursor
            Chart10.ChartAreas("Default").CursorX.AutoScroll = True
            Chart10.ChartAreas("Default").CursorY.AutoScroll = True
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then

            ' "Statistics" is the one name outside the CharStrata pattern and maps to Chart11.
            ' Nothing in this handler turns 3D back on, so clicking again leaves the chart flat
            ' and only reapplies the same values.
            Chart11.ChartAreas("Default").Area3DStyle.Enable3D = False
            ' Enable range selection and zooming end user interface
            Chart11.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart11.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True
            Chart11.ChartAreas("Default").CursorX.Position = 4
            Chart11.ChartAreas("Default").CursorY.Position = 4
            Chart11.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart11.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            Chart11.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart11.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            ' Set automatic zooming
            Chart11.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart11.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            ' Set automatic scrolling of the cursor
            Chart11.ChartAreas("Default").CursorX.AutoScroll = True
            Chart11.ChartAreas("Default").CursorY.AutoScroll = True
        End If

    End Sub

    '******************************************************************************************************
    Private Sub Btn_Excel_Chart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Excel_Chart.Click
        ' Exports the results, shows the chart form, then saves the workbook, in that order. A
        ' failure while filling the sheet, loading the variables or showing the chart form is
        ' caught and its message is shown to the user.
        Try
            ' Runs before anything else. If it throws, the chart form is never created and no save
            ' is attempted.
            Load_to_Excel_Sheet()
            ' Called after the export and before Charts is constructed. Moving it below the New
            ' line would let the form be built before this call has run.
            GlobalVariable1.LoadGlobalVariables()
            Dim Frm_Charts As New Charts
            ' ShowDialog is modal. This handler waits here until the user closes the chart form,
            ' so the save below always follows the chart work.
            Frm_Charts.ShowDialog()
            ' Needed because a form shown with ShowDialog is only hidden, not disposed, when the
            ' user closes it. If ShowDialog throws, control jumps to the outer Catch and this line
            ' is skipped.
            Frm_Charts.Dispose()
            Try
                ' Globals.ThisAddIn.Application is the add-in's host Excel application, and Save
                ' writes whichever workbook is active at the moment the dialog closes. The inner
                ' Try catches and discards any failure here, such as no workbook being active, so
                ' a failed save shows no message and never reaches the outer Catch.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()

            Catch ex As Exception
            End Try

        Catch ex As Exception
            ' Shows only ex.Message, without the exception type or stack trace, and nothing here
            ' closes the form afterwards.
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
