' Lets the user zoom into the charts on the monthly analysis form, and sends the form's results to
' an Excel workbook. The magnify handler reads the text of the item selected in Cbo_LoadTab. It
' then switches on mouse-drag selection, zooming and reset-zoom scroll bars for the one chart that
' text names, and leaves every other chart as it is. The export handler calls the export routine,
' reloads the global variables, shows the Charts dialog modally and then saves the host's active
' workbook. Each failure is reported in a message box. Option Compare Text makes the = comparisons
' of item text in this file case-insensitive, so the month names match whatever their letter case.
Option Compare Text

Imports System.Data.OleDb
Imports System.Math

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office
Imports System.Windows
Partial Public Class Frm_Monthly_Analysis_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps the selected item text to one chart: All to Chart1, Jan through Dec to Chart2 through
    ''' Chart13 in calendar order, and Statistics to Chart14. Each branch makes the same changes to
    ''' that chart's area named Default: one 3D switch, then six settings each applied to both the X
    ''' and Y axis. Settings are only switched on here and never reverted. Choosing another item and
    ''' clicking again therefore leaves the charts configured earlier still zoomable.
    ''' </summary>
    Private Sub CmdMagnify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdMagnify.Click

        ' SelectedItem must hold an item when the button is clicked, because ToString is called on
        ' it directly. Because of Option Compare Text, an item reading "ALL" or "all" also takes
        ' this branch. The branches are tested from top to bottom and only the first one that
        ' matches runs.
        If Cbo_LoadTab.SelectedItem.ToString = "All" Then

            ' 3D is switched off first, so the selection, cursor and zoom settings below act on a
            ' flat plot.
            Chart1.ChartAreas("Default").Area3DStyle.Enable3D = False

            ' Lets a mouse drag on the plot select a range along each axis. With the Zoomable
            ' flags set further down, releasing the drag zooms that axis's view to the selected
            ' range.
            Chart1.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart1.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True

            ' Places both cursors at axis value 4 before the user has made any selection.
            Chart1.ChartAreas("Default").CursorX.Position = 4
            Chart1.ChartAreas("Default").CursorY.Position = 4

            ' Draws each axis scroll bar inside the plot area, taking its space from the plot
            ' rather than from the area around it.
            Chart1.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart1.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            ' Without these flags, a drag selection would only highlight the range and would not
            ' change the visible view of the axis.
            Chart1.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart1.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            ' Gives each scroll bar only a reset-zoom button, which returns that axis to its full,
            ' unzoomed range.
            Chart1.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart1.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            ' Scrolls a zoomed view when the cursor is dragged past its edge, so a selection can
            ' reach values outside what is currently shown.
            Chart1.ChartAreas("Default").CursorX.AutoScroll = True
            Chart1.ChartAreas("Default").CursorY.AutoScroll = True


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Jan" Then

            ' Jan selects Chart2. From here each month adds one to the chart number, ending with
            ' Dec on Chart13. Every branch repeats the settings of the All branch unchanged.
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


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Feb" Then
            ' Feb maps to Chart3. The settings are the same as the other branches, only the target
            ' chart differs.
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

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Mar" Then

            ' Mar maps to Chart4.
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

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Apr" Then


            ' Apr maps to Chart5. Cursor positions are again set to 4 on both axes, as in every
            ' branch.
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


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "May" Then


            ' May maps to Chart6.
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

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Jun" Then

            ' Jun maps to Chart7.
            Chart7.ChartAreas("Default").Area3DStyle.Enable3D = False

            Chart7.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart7.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True

            Chart7.ChartAreas("Default").CursorX.Position = 4
            Chart7.ChartAreas("Default").CursorY.Position = 4

            Chart7.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart7.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            Chart7.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart7.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            Chart7.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart7.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            Chart7.ChartAreas("Default").CursorX.AutoScroll = True
            Chart7.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Jul" Then


            ' Jul maps to Chart8.
            Chart8.ChartAreas("Default").Area3DStyle.Enable3D = False

            Chart8.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart8.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True

            Chart8.ChartAreas("Default").CursorX.Position = 4
            Chart8.ChartAreas("Default").CursorY.Position = 4

            Chart8.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart8.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            Chart8.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart8.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            Chart8.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart8.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            Chart8.ChartAreas("Default").CursorX.AutoScroll = True
            Chart8.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Aug" Then

            ' Aug maps to Chart9.
            Chart9.ChartAreas("Default").Area3DStyle.Enable3D = False

            Chart9.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart9.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True

            Chart9.ChartAreas("Default").CursorX.Position = 4
            Chart9.ChartAreas("Default").CursorY.Position = 4

            Chart9.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart9.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            Chart9.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart9.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            Chart9.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart9.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            Chart9.ChartAreas("Default").CursorX.AutoScroll = True
            Chart9.ChartAreas("Default").CursorY.AutoScroll = True


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Sep" Then


            ' Sep maps to Chart10.
            Chart10.ChartAreas("Default").Area3DStyle.Enable3D = False

            Chart10.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart10.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True

            Chart10.ChartAreas("Default").CursorX.Position = 4
            Chart10.ChartAreas("Default").CursorY.Position = 4

            Chart10.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart10.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            Chart10.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart10.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            Chart10.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart10.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            Chart10.ChartAreas("Default").CursorX.AutoScroll = True
            Chart10.ChartAreas("Default").CursorY.AutoScroll = True


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Oct" Then


            ' Oct maps to Chart11.
            Chart11.ChartAreas("Default").Area3DStyle.Enable3D = False

            Chart11.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart11.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True

            Chart11.ChartAreas("Default").CursorX.Position = 4
            Chart11.ChartAreas("Default").CursorY.Position = 4

            Chart11.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart11.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            Chart11.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart11.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            Chart11.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart11.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            Chart11.ChartAreas("Default").CursorX.AutoScroll = True
            Chart11.ChartAreas("Default").CursorY.AutoScroll = True

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Nov" Then


            ' Nov maps to Chart12.
            Chart12.ChartAreas("Default").Area3DStyle.Enable3D = False

            Chart12.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart12.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True

            Chart12.ChartAreas("Default").CursorX.Position = 4
            Chart12.ChartAreas("Default").CursorY.Position = 4

            Chart12.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart12.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            Chart12.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart12.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            Chart12.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart12.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            Chart12.ChartAreas("Default").CursorX.AutoScroll = True
            Chart12.ChartAreas("Default").CursorY.AutoScroll = True


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Dec" Then


            ' Dec maps to Chart13, the last of the month charts.
            Chart13.ChartAreas("Default").Area3DStyle.Enable3D = False

            Chart13.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart13.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True

            Chart13.ChartAreas("Default").CursorX.Position = 4
            Chart13.ChartAreas("Default").CursorY.Position = 4

            Chart13.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart13.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            Chart13.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart13.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            Chart13.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart13.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            Chart13.ChartAreas("Default").CursorX.AutoScroll = True
            Chart13.ChartAreas("Default").CursorY.AutoScroll = True


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then


            ' Statistics uses Chart14, the only chart after the month charts. No Else branch
            ' follows, so any item text other than the fourteen handled here changes no chart at
            ' all.
            Chart14.ChartAreas("Default").Area3DStyle.Enable3D = False

            Chart14.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
            Chart14.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True

            Chart14.ChartAreas("Default").CursorX.Position = 4
            Chart14.ChartAreas("Default").CursorY.Position = 4

            Chart14.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
            Chart14.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True

            Chart14.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
            Chart14.ChartAreas("Default").AxisY.ScaleView.Zoomable = True

            Chart14.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom
            Chart14.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = ScrollBarButtonStyles.ResetZoom

            Chart14.ChartAreas("Default").CursorX.AutoScroll = True
            Chart14.ChartAreas("Default").CursorY.AutoScroll = True

        End If


    End Sub

    ''' <summary>
    ''' Runs the export, the Charts dialog and the save in that order. Any exception from any step
    ''' is caught and shown to the user in a message. A failure in an earlier step skips the steps after
    ''' it, including the save.
    ''' </summary>
    Private Sub Btn_Excel_Chart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Excel_Chart.Click

        ' One outer Try covers the export, the variable reload, the creation, showing and disposal
        ' of the dialog, and the nested save. The first exception among the steps before the save
        ' goes straight to the outer handler. That handler's message says the export failed even
        ' when the exception came from the dialog step.
        Try
            ' Takes no arguments and returns nothing used here. Any data it hands on to the later
            ' steps therefore travels through state outside this handler.
            Call Load_to_Excel_Sheet()
            ' Runs after the export has returned and before the dialog object is constructed, so
            ' whatever it loads is in place when the Charts form is created.
            LoadGlobalVariables()
            ' A fresh Charts instance is created on every click, so nothing from an earlier dialog
            ' carries over through this local variable.
            Dim oForm_Charts1 As New Charts


            ' ShowDialog is modal. The handler waits here until the user closes the dialog, and
            ' only then continue to the disposal and the save.
            oForm_Charts1.ShowDialog()
            ' A form shown with ShowDialog is hidden, not disposed, when it closes. This call is
            ' what releases its resources once the user has finished with it.
            oForm_Charts1.Dispose()
            Try
                ' This saves whichever workbook is active in the host Excel application when the
                ' dialog closes. The inner Try keeps a save failure, such as having no active
                ' workbook, from reaching the outer handler. It is shown to the user here instead.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Catch ex As Exception
                ' Appends the exception text to a fixed prefix so the user sees why the save
                ' failed. By this point the export and the dialog have already finished, so only
                ' the save is lost.
                System.Windows.Forms.MessageBox.Show("The workbook could not be saved: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Catch ex As Exception
            ' Reached only by failures from the export, the reload or the dialog steps. A save
            ' failure never arrives here, because the inner handler has already caught it and
            ' shown its own message.
            System.Windows.Forms.MessageBox.Show("The results could not be exported: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
