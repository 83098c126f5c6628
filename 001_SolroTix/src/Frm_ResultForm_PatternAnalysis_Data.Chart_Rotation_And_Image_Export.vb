' Sets how the pattern-analysis result form redraws, animates and exports its charts. Option lists
' and the Funnel1 control hand redraws to ChartTypeCases. Two timers spin the chart picked in
' Cbo_LoadTab, and two buttons save that chart to a file or copy it to the clipboard. Every action
' maps the combo's text (Quadrant-All, Quadrant-1 to Quadrant-4, or Statistics) to one of Chart1
' to Chart6, and does nothing for any other text. Option Compare Text makes the = tests and Select
' Case labels in this file ignore case, so "quadrant-1" would match too.
Option Compare Text

Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Changing the label style redraws through ChartTypeCases, so the new choice shows without
    ''' pressing any other control.
    ''' </summary>
    Private Sub lstLabelStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstLabelStyle.SelectedIndexChanged
        ChartTypeCases()
    End Sub

    ''' <summary>
    ''' The doughnut radius choice also goes through ChartTypeCases, the single redraw path shared
    ''' by these option controls.
    ''' </summary>
    Private Sub LstDoughNutRadius_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LstDoughNutRadius.SelectedIndexChanged
        ChartTypeCases()
    End Sub


    ''' <summary>
    ''' The drawing style choice redraws the same way as the other option lists.
    ''' </summary>
    Private Sub lstDrawingStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstDrawingStyle.SelectedIndexChanged
        ChartTypeCases()
    End Sub

    ''' <summary>
    ''' Each change of the Funnel1 value triggers a full redraw through ChartTypeCases.
    ''' </summary>
    Private Sub Funnel1_ValueChanged(sender As Object, e As EventArgs) Handles Funnel1.ValueChanged
        ChartTypeCases()
    End Sub

    Private Sub Inclination_ValueChanged(sender As Object, e As EventArgs) Handles Inclination.ValueChanged

    End Sub

    Private Sub Rotation_ValueChanged(sender As Object, e As EventArgs) Handles Rotation.ValueChanged

    End Sub

    ''' <summary>
    ''' On each tick, and only while ChkRotate is checked, moves the selected chart's 3D rotation
    ''' forward by 3 degrees when lstChartType reads Area or SplineArea. Pie and Doughnut are left
    ''' to Timer2, so the spin speed here is 3 degrees per Timer1 interval.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' ToString is called on SelectedItem at every tick, so Cbo_LoadTab must have an item
        ' selected while the timer runs.
        If Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-All" Then
            ''' 3D Rotation 
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        ' Any exception from reading or setting the rotation, such as a chart with
                        ' no chart area at index 0, is discarded, so that tick leaves the chart as
                        ' it was.
                        Try
                            ' Area3DStyle.Rotation accepts only -180 to 180, so the step wraps
                            ' instead of going past the limit. For example, 174 becomes 177, 177
                            ' becomes 180, and 180, being above 177, jumps to -180. From there it
                            ' climbs by 3 again.
                            If Chart1.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart1.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart1.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If

                        Catch
                        End Try

                    ' Same step and wrap as the Area case; the two cases differ only in the chart
                    ' type text they match.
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-1" Then
            ''' 3D Rotation 
            If ChkRotate.Checked = True Then
                ' Same 3-degree step and wrap, applied to Chart2 for Quadrant-1.
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart2.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart2.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart2.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If

                        Catch
                        End Try

                    Case "SplineArea"
                        Try
                            If Chart2.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart2.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart2.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If

                        Catch
                        End Try

                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-2" Then
            ''' 3D Rotation 
            If ChkRotate.Checked = True Then
                ' Same rotation step, applied to Chart3 for Quadrant-2.
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart3.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart3.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart3.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If

                        Catch
                        End Try

                    Case "SplineArea"
                        Try
                            If Chart3.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart3.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart3.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If

                        Catch
                        End Try

                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-3" Then
            ''' 3D Rotation 
            If ChkRotate.Checked = True Then
                ' Same rotation step, applied to Chart4 for Quadrant-3.
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart4.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart4.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart4.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If

                        Catch
                        End Try

                    Case "SplineArea"
                        Try
                            If Chart4.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart4.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart4.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If

                        Catch
                        End Try

                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-4" Then
            ''' 3D Rotation 
            If ChkRotate.Checked = True Then
                ' Same rotation step, applied to Chart5 for Quadrant-4.
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart5.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart5.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart5.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If

                        Catch
                        End Try

                    Case "SplineArea"
                        Try
                            If Chart5.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart5.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart5.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If

                        Catch
                        End Try

                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Statistics" Then
            ''' 3D Rotation 
            If ChkRotate.Checked = True Then
                ' Same rotation step, applied to Chart6 for Statistics.
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            If Chart6.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart6.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart6.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If

                        Catch
                        End Try

                    Case "SplineArea"
                        Try
                            If Chart6.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart6.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart6.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If

                        Catch
                        End Try

                End Select
            End If
        End If

    End Sub

    ''' <summary>
    ''' Turns the selected Pie or Doughnut chart by one degree per tick while ChkRotate is checked,
    ''' by rewriting the PieStartAngle custom property of its Series1 series. The counter angle is a
    ''' single field shared by all six charts. Switching Cbo_LoadTab therefore carries on from
    ''' wherever the previous chart stopped rather than restarting at 0.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' As in Timer1, Cbo_LoadTab needs a selected item at every tick.
        If Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-All" Then
            ''' 3D Rotation 
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        ' angle stays within 0 to 359. At 359 the increment gives 360, which fails
                        ' the < 360 test and is reset to 0, so 360 is never written to the chart.
                        angle += 1
                        If Not (angle < 360) Then

                            angle = 0
                        End If
                        ' PieStartAngle is a string custom property, hence ToString. The call
                        ' depends on the chart holding a series named Series1.
                        Chart1.Series("Series1")("PieStartAngle") = angle.ToString()
                    ' Pie shares the counter and the wrap with Doughnut, so changing between these
                    ' two types keeps the current angle.
                    Case "Pie"
                        angle += 1
                        If Not (angle < 360) Then

                            angle = 0
                        End If
                        Chart1.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-1" Then
            ''' 3D Rotation 
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If Not (angle < 360) Then

                            angle = 0
                        End If
                        ' Same one-degree step, written to Chart2's Series1.
                        Chart2.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If Not (angle < 360) Then

                            angle = 0
                        End If
                        Chart2.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-2" Then
            ''' 3D Rotation 
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If Not (angle < 360) Then

                            angle = 0
                        End If
                        ' Same one-degree step, written to Chart3's Series1.
                        Chart3.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If Not (angle < 360) Then

                            angle = 0
                        End If
                        Chart3.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-3" Then
            ''' 3D Rotation 
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If Not (angle < 360) Then

                            angle = 0
                        End If
                        ' Same one-degree step, written to Chart4's Series1.
                        Chart4.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If Not (angle < 360) Then

                            angle = 0
                        End If
                        Chart4.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-4" Then
            ''' 3D Rotation 
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If Not (angle < 360) Then

                            angle = 0
                        End If
                        ' Same one-degree step, written to Chart5's Series1.
                        Chart5.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If Not (angle < 360) Then

                            angle = 0
                        End If
                        Chart5.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Statistics" Then
            ''' 3D Rotation 
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If Not (angle < 360) Then

                            angle = 0
                        End If
                        ' Same one-degree step, written to Chart6's Series1.
                        Chart6.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If Not (angle < 360) Then

                            angle = 0
                        End If
                        Chart6.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        End If
    End Sub




    ''' <summary>
    ''' Asks for a file name and saves the chart chosen in Cbo_LoadTab, in a format taken from the
    ''' name's ending. Cancelling the dialog writes nothing.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim dialog As New SaveFileDialog()

        dialog.Filter = "Bitmap (*.bmp)|*.bmp|JPEG (*.jpg)|*.jpg|PNG (*.png)|*.png|EMF (*.emf)|*.emf|GIF (*.gif)|*.gif|TIFF (*.tif)|*.tif|All files (*.*)|*.*"
        ' FilterIndex counts from 1, so 2 preselects the JPEG entry of the filter list.
        dialog.FilterIndex = 2

        ' RestoreDirectory puts the process's current directory back after the dialog closes, so
        ' browsing here does not change where later relative paths resolve.
        dialog.RestoreDirectory = True

        If dialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Bmp is the fallback for any name that matches none of the endings below, for example
            ' a name typed under All files with no extension.
            Dim imgFormat As ChartImageFormat = ChartImageFormat.Bmp

            ' String.EndsWith ignores Option Compare Text, so each test passes OrdinalIgnoreCase
            ' and "chart.PNG" is saved as Png. The test has no dot, so any name ending
            ' in these letters counts.
            If dialog.FileName.EndsWith("bmp", StringComparison.OrdinalIgnoreCase) Then
                ' The endings are tested in this order and the first match wins.
                imgFormat = ChartImageFormat.Bmp
            ElseIf dialog.FileName.EndsWith("jpg", StringComparison.OrdinalIgnoreCase) Then
                imgFormat = ChartImageFormat.Jpeg
            ElseIf dialog.FileName.EndsWith("emf", StringComparison.OrdinalIgnoreCase) Then
                imgFormat = ChartImageFormat.Emf
            ElseIf dialog.FileName.EndsWith("gif", StringComparison.OrdinalIgnoreCase) Then
                imgFormat = ChartImageFormat.Gif
            ElseIf dialog.FileName.EndsWith("png", StringComparison.OrdinalIgnoreCase) Then
                imgFormat = ChartImageFormat.Png
            ElseIf dialog.FileName.EndsWith("tif", StringComparison.OrdinalIgnoreCase) Then
                imgFormat = ChartImageFormat.Tiff
            ElseIf dialog.FileName.EndsWith("svg", StringComparison.OrdinalIgnoreCase) Then
                ' A name ending in svg is written as JPEG data under that name.
                imgFormat = ChartImageFormat.Jpeg
            End If

            ' The chart is chosen again from the combo's text. With any other text, the chosen
            ' file is not written at all.
            If Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-All" Then
                Chart1.SaveImage(dialog.FileName, imgFormat)
            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-1" Then
                Chart2.SaveImage(dialog.FileName, imgFormat)
            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-2" Then
                Chart3.SaveImage(dialog.FileName, imgFormat)
            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-3" Then
                Chart4.SaveImage(dialog.FileName, imgFormat)
            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-4" Then
                Chart5.SaveImage(dialog.FileName, imgFormat)
            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Statistics" Then
                Chart6.SaveImage(dialog.FileName, imgFormat)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Copies the chart chosen in Cbo_LoadTab to the clipboard as a bitmap. It renders the chart as
    ''' BMP into a memory stream and builds a Bitmap from that stream.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        If Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-All" Then
            Dim ms As New MemoryStream()

            Chart1.SaveImage(ms, System.Drawing.Imaging.ImageFormat.Bmp)
            ' A Bitmap built from a stream keeps reading from that stream, so ms must stay open
            ' until the image is disposed.
            Dim image As New System.Drawing.Bitmap(ms)

            'Output to clipboard.
            System.Windows.Forms.Clipboard.SetDataObject(image, True)
            ' SetDataObject with copy True keeps the data on the clipboard after this application
            ' exits, so the bitmap can be released here. It is disposed before ms, in line with
            ' the stream needing to outlive the image.
            image.Dispose()
            ms.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-1" Then
            ' Same render-and-copy steps, from Chart2.
            Dim ms As New MemoryStream()

            Chart2.SaveImage(ms, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim image As New System.Drawing.Bitmap(ms)

            'Output to clipboard.
            System.Windows.Forms.Clipboard.SetDataObject(image, True)
            image.Dispose()
            ms.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-2" Then
            ' Same render-and-copy steps, from Chart3.
            Dim ms As New MemoryStream()

            Chart3.SaveImage(ms, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim image As New System.Drawing.Bitmap(ms)

            'Output to clipboard.
            System.Windows.Forms.Clipboard.SetDataObject(image, True)
            image.Dispose()
            ms.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-3" Then
            ' Same render-and-copy steps, from Chart4.
            Dim ms As New MemoryStream()

            Chart4.SaveImage(ms, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim image As New System.Drawing.Bitmap(ms)

            'Output to clipboard.
            System.Windows.Forms.Clipboard.SetDataObject(image, True)
            image.Dispose()
            ms.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-4" Then
            ' Same render-and-copy steps, from Chart5.
            Dim ms As New MemoryStream()

            Chart5.SaveImage(ms, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim image As New System.Drawing.Bitmap(ms)

            'Output to clipboard.
            System.Windows.Forms.Clipboard.SetDataObject(image, True)
            image.Dispose()
            ms.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Statistics" Then
            ' Same render-and-copy steps, from Chart6. Any other combo text copies nothing.
            Dim ms As New MemoryStream()

            Chart6.SaveImage(ms, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim image As New System.Drawing.Bitmap(ms)

            'Output to clipboard.
            System.Windows.Forms.Clipboard.SetDataObject(image, True)
            image.Dispose()
            ms.Dispose()
        End If

    End Sub
End Class
