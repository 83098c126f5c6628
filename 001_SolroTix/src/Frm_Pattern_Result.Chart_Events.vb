' Event handlers for a results form that bind the chart's "Series1" to the columns picked in the X
' and Y boxes, rotate 3D area and pie charts on timers, save or copy the chart as an image, turn
' on zooming, and hand the result grids to Excel. A successful Y choice is the only place in this
' file where both timers start. Each timer then acts only while ChkRotate is checked and
' lstChartType names a type it handles. The axis handlers and both timers read the same
' lstChartType text. Option Compare Text makes every Select Case match on that text ignore case.
Option Compare Text
Imports System.CodeDom.Compiler
Imports System.Data.OleDb
Partial Public Class Frm_Pattern_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Unlike the Y handler, this one neither rejects identical X and Y columns nor starts the
    ''' rotation timers. Any failure, such as a missing "Series1" or an empty selection, shows
    ''' its error and leaves the chart unchanged.
    ''' </summary>
    Private Sub CboXAxis_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboXAxis.SelectedIndexChanged
        Try
            ' Under Option Compare Text, "bar" or "BAR" still matches "Bar". A type that is not
            ' listed, including an empty list selection, leaves the X and Y members as they were,
            ' but the legend, indexing and sort steps below still run.
            Select Case lstChartType.Text
                Case "Bar"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Cylinder"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Point"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Bubble"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Line"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Spline"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Area"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "SplineArea"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Doughnut"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Pie"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Polar"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Funnel"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Pyramid"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Range"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "SplineRange"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "StepLine"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "FastLine"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Column"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
            End Select
            ' The String "true" is converted to Boolean True when it is assigned.
            Chart1.Series("Series1").IsVisibleInLegend = "true"
            ' With indexed X values, each point is placed by its position in the series rather
            ' than by its X value. That is why the Y sort below sets the left-to-right order.
            Chart1.Series("Series1").IsXValueIndexed = True
            ' Points are sorted by their first Y value, smallest first. For example, Y values 5,
            ' 2, 9 are drawn as 2, 5, 9, and each X label moves with its point.
            Chart1.DataManipulator.Sort(System.Windows.Forms.DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub CboYAxis_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboYAxis.SelectedIndexChanged
        Try
            ' If both boxes hold the same column, the message is shown and Exit Sub skips both
            ' rebinding and starting the timers. If either box has no selection, the ToString call
            ' throws, the Catch shows the error, and the timers do not start.
            If CboXAxis.SelectedItem.ToString = CboYAxis.SelectedItem.ToString Then
                MessageBox.Show("Both X & Y axis is Same", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' This matching works the same way as in the X handler, and an unlisted type likewise
            ' keeps the old members but still runs the legend, index and sort steps.
            Select Case lstChartType.Text
                Case "Bar"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem

                Case "Cylinder"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem

                Case "Point"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Bubble"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Line"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Spline"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Area"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "SplineArea"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Doughnut"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Pie"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Polar"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Funnel"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Pyramid"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Range"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "SplineRange"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "StepLine"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "FastLine"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
                Case "Column"
                    Chart1.Series("Series1").XValueMember = CboXAxis.SelectedItem
                    Chart1.Series("Series1").YValueMembers = CboYAxis.SelectedItem
            End Select
            ' These steps repeat the X handler's settings, so the chart ends up the same whichever
            ' box changed last.
            Chart1.Series("Series1").IsVisibleInLegend = "true"
            Chart1.Series("Series1").IsXValueIndexed = True
            Chart1.DataManipulator.Sort(System.Windows.Forms.DataVisualization.Charting.PointSortOrder.Ascending, "Y", "Series1")
        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' The timers start again on every successful Y change. Nothing in this file stops them, so
        ' once started they keep ticking and use ChkRotate and the chart type to decide whether to
        ' act.
        Timer1.Start()
        Timer2.Start()
    End Sub


    ''' <summary>
    ''' Label style, doughnut radius, drawing style and the funnel value all make the same
    ''' ChartTypeCases call, so a change to any one of them takes one shared path.
    ''' </summary>
    Private Sub lstLabelStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstLabelStyle.SelectedIndexChanged
        ChartTypeCases()
    End Sub

    Private Sub LstDoughNutRadius_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LstDoughNutRadius.SelectedIndexChanged
        ChartTypeCases()
    End Sub

    Private Sub lstDrawingStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstDrawingStyle.SelectedIndexChanged
        ChartTypeCases()
    End Sub

    Private Sub Funnel1_ValueChanged(sender As Object, e As EventArgs) Handles Funnel1.ValueChanged
        ChartTypeCases()
    End Sub

    Private Sub Inclination_ValueChanged(sender As Object, e As EventArgs) Handles Inclination.ValueChanged

    End Sub

    Private Sub Rotation_ValueChanged(sender As Object, e As EventArgs) Handles Rotation.ValueChanged

    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' Each tick turns the 3D view 3 degrees, but only for Area and SplineArea. Other chart
        ' types are left alone even while ChkRotate is checked.
        If ChkRotate.Checked = True Then
            Select Case lstChartType.Text
                Case "Area"
                    Try
                        ' The rotation wraps to stay within -180 to 180. Starting from -180, steps
                        ' of 3 reach 177, then 180; at 180 the test fails and the value goes back
                        ' to -180. The empty Catch hides any error, such as a missing chart area,
                        ' so the timer keeps running quietly.
                        If Chart1.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                            Chart1.ChartAreas(0).Area3DStyle.Rotation += 3
                        Else
                            Chart1.ChartAreas(0).Area3DStyle.Rotation = -180
                        End If
                    Catch
                    End Try
                ' This branch uses the same 3-degree step and the same wrap as the Area case
                ' above.
                Case "SplineArea"
                    Try
                        If Chart1.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                            Chart1.ChartAreas(0).Area3DStyle.Rotation += 3
                        Else
                            Chart1.ChartAreas(0).Area3DStyle.Rotation = -180
                        End If
                    Catch
                    End Try
            End Select
        End If
    End Sub

    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick
        ' Only Doughnut and Pie take part. The angle field lives on the form, so a switch between
        ' these two types carries on from the current angle.
        If ChkRotate.Checked = True Then
            Select Case lstChartType.Text
                Case "Doughnut"
                    ' The angle counts 0 to 359 in steps of 1. After 359 it becomes 360, fails the
                    ' test and is reset to 0, so it goes all the way round once every 360 ticks.
                    angle += 1
                    If angle >= 360 Then
                        angle = 0
                    End If
                    ' PieStartAngle is a named custom property of the series, so its value is set
                    ' as text.
                    Chart1.Series("Series1")("PieStartAngle") = angle.ToString()
                Case "Pie"
                    angle += 1
                    If angle >= 360 Then
                        angle = 0
                    End If
                    ' This writes to the same series property as the Doughnut case.
                    Chart1.Series("Series1")("PieStartAngle") = angle.ToString()
            End Select
        End If
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Create the dialog and allow saving in the supported image formats
        Dim saveFileDialog1 As New System.Windows.Forms.SaveFileDialog()
        saveFileDialog1.Filter = "Bitmap (*.bmp)|*.bmp|JPEG (*.jpg)|*.jpg|PNG (*.png)|*.png|EMF (*.emf)|*.emf|GIF (*.gif)|*.gif|TIFF (*.tif)|*.tif|All files (*.*)|*.*"
        ' FilterIndex is 1-based, so 2 preselects the JPEG entry in the filter list.
        saveFileDialog1.FilterIndex = 2
        saveFileDialog1.RestoreDirectory = True

        ' Show the dialog and save the image
        If saveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Set image file format
            Dim imageFormat As System.Windows.Forms.DataVisualization.Charting.ChartImageFormat = System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Bmp

            ' Option Compare Text does not affect EndsWith, so each check passes OrdinalIgnoreCase.
            ' A name whose extension matches none of these checks is saved as BMP, the default set
            ' above.
            If saveFileDialog1.FileName.EndsWith("bmp", StringComparison.OrdinalIgnoreCase) Then
                imageFormat = System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Bmp
            ElseIf saveFileDialog1.FileName.EndsWith("jpg", StringComparison.OrdinalIgnoreCase) Then
                imageFormat = System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Jpeg
            ElseIf saveFileDialog1.FileName.EndsWith("emf", StringComparison.OrdinalIgnoreCase) Then
                imageFormat = System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Emf
            ElseIf saveFileDialog1.FileName.EndsWith("gif", StringComparison.OrdinalIgnoreCase) Then
                imageFormat = System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Gif
            ElseIf saveFileDialog1.FileName.EndsWith("png", StringComparison.OrdinalIgnoreCase) Then
                imageFormat = System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Png
            ElseIf saveFileDialog1.FileName.EndsWith("tif", StringComparison.OrdinalIgnoreCase) Then
                imageFormat = System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Tiff
            ElseIf saveFileDialog1.FileName.EndsWith("svg", StringComparison.OrdinalIgnoreCase) Then
                imageFormat = System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Jpeg
            End If

            ' Save chart to the file
            Chart1.SaveImage(saveFileDialog1.FileName, imageFormat)

        End If
    End Sub
    ''' <summary>
    ''' The chart is written to memory as BMP and then placed on the clipboard as a Bitmap, so
    ''' nothing is written to disk.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        ' The stream is kept open until the Bitmap is disposed, because a Bitmap created from a
        ' stream needs that stream for its whole lifetime.
        Dim ms As New System.IO.MemoryStream()

        ' Save chart to stream ImageType.
        Chart1.SaveImage(ms, System.Drawing.Imaging.ImageFormat.Bmp)

        ' Create a new Bitmap object from stream
        Dim bmp As New System.Drawing.Bitmap(ms)

        ' Save the Bitmap object to the Clipboard
        System.Windows.Forms.Clipboard.SetDataObject(bmp, True)
        ' Passing True to SetDataObject asks for the data to stay on the clipboard after the
        ' application exits. The Bitmap is disposed first because it depends on the stream that is
        ' disposed after it.
        bmp.Dispose()
        ms.Dispose()

    End Sub
    ''' <summary>
    ''' The chart area is looked up by the name "Default", while the timers use index 0 of
    ''' ChartAreas.
    ''' </summary>
    Private Sub CmdMagnify_Click(sender As Object, e As EventArgs) Handles CmdMagnify.Click
        ' 3D is turned off first because the chart's cursor selection and zooming work on a 2D
        ' chart area.
        Chart1.ChartAreas("Default").Area3DStyle.Enable3D = False
        Chart1.ChartAreas("Default").CursorX.IsUserSelectionEnabled = True
        Chart1.ChartAreas("Default").CursorY.IsUserSelectionEnabled = True

        ' Both cursors start at axis value 4.0 rather than at the axis origin.
        Chart1.ChartAreas("Default").CursorX.Position = 4.0
        Chart1.ChartAreas("Default").CursorY.Position = 4.0

        ' Scroll bars drawn inside the plot area take no room from the axes. The ResetZoom button
        ' style set below puts a button on each bar that restores the full view.
        Chart1.ChartAreas("Default").AxisX.ScrollBar.IsPositionedInside = True
        Chart1.ChartAreas("Default").AxisY.ScrollBar.IsPositionedInside = True
        Chart1.ChartAreas("Default").AxisX.ScaleView.Zoomable = True
        Chart1.ChartAreas("Default").AxisY.ScaleView.Zoomable = True
        Chart1.ChartAreas("Default").AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
        Chart1.ChartAreas("Default").AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.ResetZoom
        ' AutoScroll lets a drag selection carry the view along when the cursor is pulled past the
        ' visible edge of a zoomed axis.
        Chart1.ChartAreas("Default").CursorX.AutoScroll = True
        Chart1.ChartAreas("Default").CursorY.AutoScroll = True
    End Sub

    ''' <summary>
    ''' The steps run in order: the data is written to the sheet, the global variables are loaded,
    ''' the Charts dialog is shown modally, and the active workbook is saved only after that dialog
    ''' closes. A failed save, such as when there is no active workbook, is ignored separately so
    ''' that it does not surface as an error from the outer steps; a failure of those steps is
    ''' shown in a message.
    ''' </summary>
    Private Sub Btn_Excel_Chart_Click(sender As Object, e As EventArgs) Handles Btn_Excel_Chart.Click
        Try
            ' The sheet is filled before the global variables load and the Charts dialog opens.
            Call Load_to_Excel_Sheet()
            Call GlobalVariable1.LoadGlobalVariables() 'Load Global Variables
            Dim openForm3 As New Charts
            openForm3.ShowDialog()
            ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it is
            ' disposed here.
            openForm3.Dispose()
            Try
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Catch ex As Exception

            End Try
        Catch ex As Exception
            ' This message covers a failure in writing the sheet, loading the globals, or opening
            ' the dialog.
            MessageBox.Show("The results could not be exported: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every result grid that has rows to a sheet of its own, named after its tab, and
    ''' lists the sheets in AryClassifyFld and AryClassifyDel, which the calling analysis copies to
    ''' a new workbook and then deletes.
    ''' </summary>
    Public Sub ExportToExcel()
        ' The same name goes into both lists in the same order, so every sheet that is listed to
        ' be copied is also listed to be deleted.
        For Each SheetName As String In ResultFormShared.ExportTabGrids(TabControl1, False)
            AryClassifyFld.Add(SheetName)
            AryClassifyDel.Add(SheetName)
        Next
    End Sub

    ''' <summary>
    ''' Exports the grid of the tab on view to a new sheet named after the tab.
    ''' </summary>
    Private Sub Btn_Export_Click(sender As Object, e As EventArgs) Handles Btn_Export.Click
        ' The returned sheet names are not kept here, so a sheet made from this button does not
        ' join AryClassifyFld or AryClassifyDel.
        ResultFormShared.ExportTabGrids(TabControl1, True)
    End Sub
End Class
