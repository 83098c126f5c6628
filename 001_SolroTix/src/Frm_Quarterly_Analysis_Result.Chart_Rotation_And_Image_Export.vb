' Lets the user animate and export the chart on the currently selected tab of the quarterly
' analysis form. The text of Cbo_LoadTab picks one of six charts: "All" is Chart1, "Quarter-1" to
' "Quarter-4" are Chart2 to Chart5, and "Statistics" is Chart6. Timer1 turns Area and SplineArea
' charts in 3D steps, and Timer2 spins Pie and Doughnut charts through the form's shared angle
' field. Both timers act only while ChkRotate is checked. The two buttons write the chosen chart
' to an image file or to the clipboard, and several option controls send their changes to
' ChartTypeCases. Option Compare Text makes the = and Select Case string tests in this file
' case-insensitive, so "all" or "area" also match.
Option Compare Text
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.IO


Partial Public Class Frm_Quarterly_Analysis_Result
    Inherits Form

    ''' <summary>
    ''' Passes no argument, so ChartTypeCases must read the label style and every other option
    ''' control's current value for itself.
    ''' </summary>
    Private Sub lstLabelStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstLabelStyle.SelectedIndexChanged
        ChartTypeCases()
    End Sub

    ''' <summary>
    ''' Calls the same ChartTypeCases routine as the label-style list, so a change to the doughnut
    ''' radius list is handled there too.
    ''' </summary>
    Private Sub LstDoughNutRadius_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstDoughNutRadius.SelectedIndexChanged
        ChartTypeCases()
    End Sub

    ''' <summary>
    ''' The drawing-style list also goes straight to ChartTypeCases with no data about what changed.
    ''' </summary>
    Private Sub lstDrawingStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDrawingStyle.SelectedIndexChanged
        ChartTypeCases()
    End Sub

    ''' <summary>
    ''' A Funnel1 value change also calls ChartTypeCases, so each tick of that control runs the
    ''' whole routine again.
    ''' </summary>
    Private Sub Funnel1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Funnel1.ValueChanged
        ChartTypeCases()
    End Sub

    Private Sub Inclination_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Inclination.ValueChanged

    End Sub

    Private Sub Rotation_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rotation.ValueChanged

    End Sub

    'Rotate 3D control must handle from code
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' SelectedItem must be set before the timer fires, because ToString on Nothing throws. A
        ' tab text that matches none of the six branches leaves every chart unchanged on this
        ' tick.
        If Cbo_LoadTab.SelectedItem.ToString = "All" Then
            ' ChkRotate is read on every tick, so unchecking it stops the turning while the timer
            ' keeps firing.
            If Me.ChkRotate.Checked = True Then
                ' Only Area and SplineArea are rotated by this timer. Pie and Doughnut are turned
                ' by Timer2, and any other chart type is left alone.
                Select Case Me.lstChartType.Text
                    Case "Area"
                        Try
                            ' Steps of 3 degrees keep Rotation within -180 to 180. For example,
                            ' 174 becomes 177, then 180, and since 180 is over 177 the next tick
                            ' wraps to -180.
                            If Chart1.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart1.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                ' Jumping to -180 instead of adding 3 keeps the value inside the
                                ' range Area3DStyle accepts. The empty Catch discards any error
                                ' from this chart area, so that tick simply does nothing.
                                Chart1.ChartAreas(0).Area3DStyle.Rotation = -180
                            End If
                        Catch
                        End Try
                    ' Uses the same 3-degree step and wrap as the Area case on the same chart, so
                    ' switching between the two types keeps the current rotation.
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

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quarter-1" Then
            ' The Quarter-1 tab drives Chart2 with the same step-and-wrap rule as Chart1.
            If Me.ChkRotate.Checked = True Then
                Select Case Me.lstChartType.Text
                    Case "Area"
                        Try
                            ' A value of 177 still passes this test and rises to exactly 180, the
                            ' top of the allowed range.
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

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quarter-2" Then
            ' The Quarter-2 tab turns Chart3 in 3-degree steps under the same checkbox and
            ' chart-type rules.
            If Me.ChkRotate.Checked = True Then
                Select Case Me.lstChartType.Text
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

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quarter-3" Then
            ' The Quarter-3 tab applies the same rotation to Chart4.
            If Me.ChkRotate.Checked = True Then
                Select Case Me.lstChartType.Text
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

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quarter-4" Then
            ' The Quarter-4 tab applies the same rotation to Chart5.
            If Me.ChkRotate.Checked = True Then
                Select Case Me.lstChartType.Text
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

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' The Statistics tab applies the same rotation to Chart6, the last branch. Any other
            ' tab text falls through without effect.
            If Me.ChkRotate.Checked = True Then
                Select Case Me.lstChartType.Text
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
    ''' Spins Pie and Doughnut charts on the selected tab by writing a new start angle each tick.
    ''' All six branches share the one angle field, so after a tab change the new chart continues
    ''' from the angle the old one had reached.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        If Cbo_LoadTab.SelectedItem.ToString = "All" Then
            ' Like Timer1, this checks the rotate box on every tick, so the timer can keep running
            ' while nothing moves.
            If Me.ChkRotate.Checked = True Then
                Select Case Me.lstChartType.Text
                    Case "Doughnut"
                        ' Advances the shared angle by one degree per tick, so a full turn takes
                        ' 360 ticks.
                        angle += 1
                        ' Keeps angle in 0 to 359. From 359 it becomes 360, meets this test and
                        ' goes back to 0, which is the same position as 360.
                        If angle >= 360 Then
                            angle = 0
                        End If
                        ' PieStartAngle is a string-valued custom property, so the number is
                        ' written as text. The series must be named exactly "Series1".
                        Chart1.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart1.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quarter-1" Then
            ' Quarter-1 writes the shared angle into Chart2's "Series1".
            If Me.ChkRotate.Checked = True Then
                Select Case Me.lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart2.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart2.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quarter-2" Then
            ' Quarter-2 spins Chart3, advancing the same angle field the other tabs use.
            If Me.ChkRotate.Checked = True Then
                Select Case Me.lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart3.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart3.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quarter-3" Then
            ' Quarter-3 spins Chart4.
            If Me.ChkRotate.Checked = True Then
                Select Case Me.lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart4.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart4.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quarter-4" Then
            ' Quarter-4 spins Chart5.
            If Me.ChkRotate.Checked = True Then
                Select Case Me.lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart5.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart5.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' Statistics spins Chart6. No other tab name causes a change.
            If Me.ChkRotate.Checked = True Then
                Select Case Me.lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart6.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart6.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        End If
    End Sub


    ''' <summary>
    ''' Asks for a file name, picks a chart image format from the name's ending, and saves the chart
    ''' for the current tab in that format. Cancelling the dialog saves nothing.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' Show save file dialog box
        Dim result As DialogResult
        Dim saveFileDialog1 As New SaveFileDialog()
        ' Each filter entry is a pair of display text and pattern separated by "|". "All files"
        ' lets a name with any extension through, and such a name then falls to the Bmp default
        ' below.
        saveFileDialog1.Filter = "Bitmap (*.bmp)|*.bmp|JPEG (*.jpg)|*.jpg|PNG (*.png)|*.png|EMF (*.emf)|*.emf|GIF (*.gif)|*.gif|TIFF (*.tif)|*.tif|All files (*.*)|*.*"
        ' FilterIndex counts from 1, so 2 makes the JPEG entry the one selected when the dialog
        ' opens.
        saveFileDialog1.FilterIndex = 2
        ' Restores the process's current directory after the dialog closes, so picking a folder
        ' here does not change later relative paths.
        saveFileDialog1.RestoreDirectory = True
        ' Only OK leads to a save. Cancel or closing the dialog returns a different result and
        ' ends the method.
        result = saveFileDialog1.ShowDialog()

        ' Save chart only if user clicks OK
        If result = Windows.Forms.DialogResult.OK Then
            'A Chart control can export the current image of the chart into a bitmap, JPEG, PNG, EMF, TIFF, GIF file directly: 
            Dim imageFormat As ChartImageFormat = ChartImageFormat.Bmp
            ' EndsWith is an ordinary .NET call, so Option Compare Text does not apply here. The
            ' match passes OrdinalIgnoreCase and checks no dot, and a name matching none of these
            ' keeps the Bmp default.
            If saveFileDialog1.FileName.EndsWith("bmp", StringComparison.OrdinalIgnoreCase) Then
                ' Only the last letters count. "chart.jpeg" or "chart.tiff" matches no branch and
                ' is written as a bitmap under that name.
                imageFormat = ChartImageFormat.Bmp
            ElseIf saveFileDialog1.FileName.EndsWith("jpg", StringComparison.OrdinalIgnoreCase) Then
                imageFormat = ChartImageFormat.Jpeg
            ElseIf saveFileDialog1.FileName.EndsWith("emf", StringComparison.OrdinalIgnoreCase) Then
                imageFormat = ChartImageFormat.Emf
            ElseIf saveFileDialog1.FileName.EndsWith("gif", StringComparison.OrdinalIgnoreCase) Then
                imageFormat = ChartImageFormat.Gif
            ElseIf saveFileDialog1.FileName.EndsWith("png", StringComparison.OrdinalIgnoreCase) Then
                imageFormat = ChartImageFormat.Png
            ElseIf saveFileDialog1.FileName.EndsWith("tif", StringComparison.OrdinalIgnoreCase) Then
                imageFormat = ChartImageFormat.Tiff
            ElseIf saveFileDialog1.FileName.EndsWith("svg", StringComparison.OrdinalIgnoreCase) Then
                ' Reached only when the name ends in "svg", which gives a JPEG-format file.
                imageFormat = ChartImageFormat.Jpeg
            End If


            ' Uses the same tab-to-chart mapping as the timers. If the tab text matches none of
            ' the six, the dialog result and format are discarded and no file is written.
            If Cbo_LoadTab.SelectedItem.ToString = "All" Then
                Chart1.SaveImage(saveFileDialog1.FileName, imageFormat)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quarter-1" Then
                Chart2.SaveImage(saveFileDialog1.FileName, imageFormat)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quarter-2" Then
                Chart3.SaveImage(saveFileDialog1.FileName, imageFormat)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quarter-3" Then
                Chart4.SaveImage(saveFileDialog1.FileName, imageFormat)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quarter-4" Then
                Chart5.SaveImage(saveFileDialog1.FileName, imageFormat)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
                Chart6.SaveImage(saveFileDialog1.FileName, imageFormat)
            End If

        End If
    End Sub


    ''' <summary>
    ''' Renders the chart for the current tab into memory as a bitmap and puts it on the clipboard,
    ''' so it can be pasted into another program. An unknown tab text does nothing.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        If Cbo_LoadTab.SelectedItem.ToString = "All" Then
            'Sending charts directly to the clipboard: 
            'The Chart control can save images directly into a Stream object:
            Dim stream As New MemoryStream()
            ' Chart.SaveImage into a stream takes a System.Drawing.Imaging.ImageFormat, not the
            ' ChartImageFormat used for file saving above.
            Chart1.SaveImage(stream, System.Drawing.Imaging.ImageFormat.Bmp)
            ' A Bitmap built from a stream needs that stream open for as long as the Bitmap lives,
            ' so the stream is disposed only after the bitmap.
            Dim bmp As New Bitmap(stream)
            ' True asks for the data to stay on the clipboard after this application exits.
            Clipboard.SetDataObject(bmp, True)
            ' The bitmap is released first and the stream after it, the order the
            ' Bitmap-from-stream rule calls for.
            bmp.Dispose()
            stream.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quarter-1" Then
            ' Quarter-1 copies Chart2 through the same memory-stream, Bitmap and clipboard steps.
            Dim stream As New MemoryStream()
            Chart2.SaveImage(stream, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bmp As New Bitmap(stream)
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            stream.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quarter-2" Then
            ' Quarter-2 copies Chart3.
            Dim stream As New MemoryStream()
            Chart3.SaveImage(stream, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bmp As New Bitmap(stream)
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            stream.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quarter-3" Then
            ' Quarter-3 copies Chart4.
            Dim stream As New MemoryStream()
            Chart4.SaveImage(stream, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bmp As New Bitmap(stream)
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            stream.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Quarter-4" Then
            ' Quarter-4 copies Chart5.
            Dim stream As New MemoryStream()
            Chart5.SaveImage(stream, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bmp As New Bitmap(stream)
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            stream.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' Statistics copies Chart6, again disposing the bitmap before its stream.
            Dim stream As New MemoryStream()
            Chart6.SaveImage(stream, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bmp As New Bitmap(stream)
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            stream.Dispose()

        End If

    End Sub
End Class
