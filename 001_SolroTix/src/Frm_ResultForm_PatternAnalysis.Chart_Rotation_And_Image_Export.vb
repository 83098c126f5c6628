' Animates the chart shown on the result form and exports it as an image. Cbo_LoadTab's selected
' text picks one of six charts: Quadrant-All maps to Chart1, Quadrant-1 to Chart2, Quadrant-2 to
' Chart3, Quadrant-3 to Chart4, Quadrant-4 to Chart5 and Statistics to Chart6. Both timers and
' both buttons repeat that mapping, and any other text leaves every chart untouched. While
' ChkRotate is checked, Timer1 spins the 3D view of Area and SplineArea charts and Timer2 turns
' the start angle of Pie and Doughnut charts, so lstChartType decides which timer has a visible
' effect. Button2 copies the selected chart to the clipboard as a bitmap, and Button1 writes it to
' a file the user picks.
Option Compare Text

Partial Public Class Frm_ResultForm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This handler and the next three all call ChartTypeCases. That method takes no arguments, so
    ''' it must read the new selection from the form's controls itself.
    ''' </summary>
    Private Sub lstLabelStyle_SelectedIndexChanged(ByVal sender As Object, _
         ByVal e As EventArgs) Handles lstLabelStyle.SelectedIndexChanged


        ChartTypeCases()

    End Sub
    Private Sub LstDoughNutRadius_SelectedIndexChanged(ByVal sender As Object, _
     ByVal e As EventArgs) Handles LstDoughNutRadius.SelectedIndexChanged


        ChartTypeCases()

    End Sub
    Private Sub lstDrawingStyle_SelectedIndexChanged(ByVal sender As Object, _
     ByVal e As EventArgs) Handles lstDrawingStyle.SelectedIndexChanged

        ChartTypeCases()

    End Sub
    Private Sub Funnel1_ValueChanged(ByVal sender As Object, _
     ByVal e As EventArgs) Handles Funnel1.ValueChanged

        ChartTypeCases()

    End Sub
    Private Sub Inclination_ValueChanged(ByVal sender As Object, _
      ByVal e As EventArgs) Handles Inclination.ValueChanged


    End Sub
    Private Sub Rotation_ValueChanged(ByVal sender As Object, _
     ByVal e As EventArgs) Handles Rotation.ValueChanged


    End Sub
    ''' <summary>
    ''' Advances the 3D rotation of the selected chart by 3 degrees per tick, but only when
    ''' ChkRotate is checked and lstChartType reads Area or SplineArea. The six branches differ only
    ''' in which chart they touch.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' Cbo_LoadTab must have a selected item here, because SelectedItem.ToString() is called
        ' directly. Under Option Compare Text this = test ignores case, so "quadrant-all" matches
        ' too.
        If Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-All" Then
            If ChkRotate.Checked = True Then
                ' Select Case also compares under Option Compare Text, so "area" takes the Area
                ' branch. Any other chart type passes through unchanged.
                Select Case lstChartType.Text

                    Case "Area"
                        ' The bare Catch discards any exception from reading or setting the
                        ' rotation. A failing tick leaves the angle as it was, and the next tick
                        ' tries again.
                        Try
                            ' Worked cycle from 0: 0, 3, ..., 177, then 180. At 180 the test fails
                            ' and the next tick sets -180, followed by -177, -174 and back up to
                            ' 180. A start value off the 3-degree grid, such as 178, goes straight
                            ' to -180.
                            If Chart1.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart1.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                ' 360 - 540 evaluates to -180, the low end of the range
                                ' Area3DStyle.Rotation accepts. Since -180 and 180 give the same
                                ' view, the wrap shows no jump on screen.
                                Chart1.ChartAreas(0).Area3DStyle.Rotation = 360 - 540
                            End If


                        Catch

                        End Try

                    ' SplineArea takes exactly the same step as Area on the same chart.
                    Case "SplineArea"
                        Try
                            If Chart1.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart1.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart1.ChartAreas(0).Area3DStyle.Rotation = 360 - 540
                            End If

                        Catch

                        End Try

                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-1" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Area"
                        Try
                            ' Same rotation step as the Quadrant-All branch, applied to Chart2.
                            If Chart2.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart2.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart2.ChartAreas(0).Area3DStyle.Rotation = 360 - 540
                            End If

                        Catch

                        End Try

                    Case "SplineArea"
                        Try
                            If Chart2.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart2.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart2.ChartAreas(0).Area3DStyle.Rotation = 360 - 540
                            End If

                        Catch

                        End Try

                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-2" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text

                    Case "Area"
                        Try
                            ' Same rotation step, applied to Chart3 for Quadrant-2.
                            If Chart3.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart3.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart3.ChartAreas(0).Area3DStyle.Rotation = 360 - 540
                            End If

                        Catch

                        End Try

                    Case "SplineArea"
                        Try
                            If Chart3.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart3.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart3.ChartAreas(0).Area3DStyle.Rotation = 360 - 540
                            End If

                        Catch

                        End Try

                End Select
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-3" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text

                    Case "Area"
                        Try
                            ' Same rotation step, applied to Chart4 for Quadrant-3.
                            If Chart4.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart4.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart4.ChartAreas(0).Area3DStyle.Rotation = 360 - 540
                            End If

                        Catch

                        End Try

                    Case "SplineArea"
                        Try
                            If Chart4.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart4.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart4.ChartAreas(0).Area3DStyle.Rotation = 360 - 540
                            End If

                        Catch

                        End Try

                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-4" Then

            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text

                    Case "Area"
                        Try
                            ' Same rotation step, applied to Chart5 for Quadrant-4.
                            If Chart5.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart5.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart5.ChartAreas(0).Area3DStyle.Rotation = 360 - 540
                            End If

                        Catch

                        End Try

                    Case "SplineArea"
                        Try
                            If Chart5.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart5.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart5.ChartAreas(0).Area3DStyle.Rotation = 360 - 540
                            End If

                        Catch

                        End Try

                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Statistics" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text

                    Case "Area"
                        Try
                            ' Same rotation step, applied to Chart6 for the Statistics tab.
                            If Chart6.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart6.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart6.ChartAreas(0).Area3DStyle.Rotation = 360 - 540
                            End If

                        Catch

                        End Try

                    Case "SplineArea"
                        Try
                            If Chart6.ChartAreas(0).Area3DStyle.Rotation <= 177 Then
                                Chart6.ChartAreas(0).Area3DStyle.Rotation += 3
                            Else
                                Chart6.ChartAreas(0).Area3DStyle.Rotation = 360 - 540
                            End If

                        Catch

                        End Try

                End Select
            End If
        End If
    End Sub
    ''' <summary>
    ''' Turns the selected Pie or Doughnut chart by one degree per tick through its PieStartAngle
    ''' custom property, only while ChkRotate is checked. Area and SplineArea charts are left to
    ''' Timer1.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick


        If Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-All" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        ' angle is one form-level counter shared by all six charts. Switching tabs
                        ' therefore continues the spin from wherever the last chart stopped, not
                        ' from 0.
                        angle += 1
                        ' The wrap keeps the written value between 0 and 359: 358 becomes 359,
                        ' then 359 becomes 360 and is reset to 0 before it is assigned.
                        If angle >= 360 Then
                            angle = 0
                        End If
                        ' Chart custom properties hold strings, hence angle.ToString(). The series
                        ' is looked up by the name Series1 on the chosen chart.
                        Chart1.Series("Series1")("PieStartAngle") = angle.ToString()

                    ' Pie repeats the Doughnut step exactly and advances the same shared counter.
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart1.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-1" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        ' Same start-angle update as the Quadrant-All branch, written to Chart2.
                        Chart2.Series("Series1")("PieStartAngle") = angle.ToString()

                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart2.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-2" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-3" Then

            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        ' Same start-angle update, written to Chart4 for Quadrant-3.
                        Chart4.Series("Series1")("PieStartAngle") = angle.ToString()

                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart4.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-4" Then


            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Statistics" Then

            If ChkRotate.Checked = True Then

                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        ' Same start-angle update, written to Chart6 for the Statistics tab.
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
    ''' Copies the selected tab's chart to the clipboard. The chart is rendered as BMP into memory,
    ''' loaded into a Bitmap and placed on the clipboard. If no listed tab matches, nothing is
    ''' copied.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        If Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-All" Then


            ' The rendered BMP bytes live only in this MemoryStream; nothing is written to disk.
            Dim mstream As New System.IO.MemoryStream()
            Chart1.SaveImage(mstream, System.Drawing.Imaging.ImageFormat.Bmp)
            ' A Bitmap built from a stream needs that stream open for its whole lifetime. That is
            ' why returnImage is disposed before mstream below.
            Dim returnImage As New Bitmap(mstream)
            ' Passing True asks the clipboard to keep a copy of the data after this application
            ' exits, rather than a reference to returnImage.
            Clipboard.SetDataObject(returnImage, True)
            returnImage.Dispose()
            mstream.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-1" Then

            ' Same render-and-copy sequence for Chart2. The remaining branches repeat it for
            ' Chart3 through Chart6.
            Dim mstream As New System.IO.MemoryStream()
            Chart2.SaveImage(mstream, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim returnImage As New Bitmap(mstream)
            Clipboard.SetDataObject(returnImage, True)
            returnImage.Dispose()
            mstream.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-2" Then
            Dim mstream As New System.IO.MemoryStream()
            Chart3.SaveImage(mstream, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim returnImage As New Bitmap(mstream)
            Clipboard.SetDataObject(returnImage, True)
            returnImage.Dispose()
            mstream.Dispose()


        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-3" Then
            Dim mstream As New System.IO.MemoryStream()
            Chart4.SaveImage(mstream, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim returnImage As New Bitmap(mstream)
            Clipboard.SetDataObject(returnImage, True)
            returnImage.Dispose()
            mstream.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-4" Then
            Dim mstream As New System.IO.MemoryStream()
            Chart5.SaveImage(mstream, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim returnImage As New Bitmap(mstream)
            Clipboard.SetDataObject(returnImage, True)
            returnImage.Dispose()
            mstream.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Statistics" Then
            Dim mstream As New System.IO.MemoryStream()
            Chart6.SaveImage(mstream, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim returnImage As New Bitmap(mstream)
            Clipboard.SetDataObject(returnImage, True)
            returnImage.Dispose()
            mstream.Dispose()

        End If
    End Sub
    ''' <summary>
    ''' Lets the user choose a file name, takes the image format from the name's last three letters,
    ''' and saves the selected tab's chart there. Cancelling the dialog saves nothing.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim saveFileDialog1 As New SaveFileDialog()
        ' Seven entries, each a label and a pattern. The format is still taken from the file name,
        ' not from the filter entry the user picked.
        saveFileDialog1.Filter = "Bitmap (*.bmp)|*.bmp|JPEG (*.jpg)|*.jpg|PNG (*.png)|*.png|EMF (*.emf)|*.emf|GIF (*.gif)|*.gif|TIFF (*.tif)|*.tif|All files (*.*)|*.*"
        ' FilterIndex is 1-based, so 2 preselects the JPEG entry.
        saveFileDialog1.FilterIndex = 2
        ' RestoreDirectory puts the process's current directory back after the dialog closes, so
        ' browsing here does not shift relative paths.
        saveFileDialog1.RestoreDirectory = True

        If saveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            ' Bmp is the fallback when no tested suffix matches. For example, "chart.jpeg" or a
            ' name with no extension is saved as a bitmap.
            Dim format As System.Windows.Forms.DataVisualization.Charting.ChartImageFormat = System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Bmp
            ' String.EndsWith is not affected by Option Compare Text, so each test passes
            ' OrdinalIgnoreCase and "chart.JPG" is saved as Jpeg. No dot is checked: a name
            ' ending in "xbmp" also matches.
            If saveFileDialog1.FileName.EndsWith("bmp", StringComparison.OrdinalIgnoreCase) Then
                format = System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Bmp
            Else
                If saveFileDialog1.FileName.EndsWith("jpg", StringComparison.OrdinalIgnoreCase) Then
                    format = System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Jpeg
                Else
                    If saveFileDialog1.FileName.EndsWith("emf", StringComparison.OrdinalIgnoreCase) Then
                        format = System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Emf
                    Else
                        If saveFileDialog1.FileName.EndsWith("gif", StringComparison.OrdinalIgnoreCase) Then
                            format = System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Gif
                        Else
                            If saveFileDialog1.FileName.EndsWith("png", StringComparison.OrdinalIgnoreCase) Then
                                format = System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Png
                            Else
                                ' Only the three-letter suffix is tested, so "scan.tiff" ends in
                                ' "iff" and is saved as Bmp.
                                If saveFileDialog1.FileName.EndsWith("tif", StringComparison.OrdinalIgnoreCase) Then
                                    format = System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Tiff
                                Else
                                    ' A name ending in svg is written with the Jpeg format, so
                                    ' that file holds JPEG data.
                                    If saveFileDialog1.FileName.EndsWith("svg", StringComparison.OrdinalIgnoreCase) Then
                                        format = System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Jpeg
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' The format chosen above is applied to the chart mapped to the selected tab. If no
            ' tab text matches, no file is written even though the dialog returned OK.
            If Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-All" Then
                Chart1.SaveImage(saveFileDialog1.FileName, format)

            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-1" Then

                Chart2.SaveImage(saveFileDialog1.FileName, format)


            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-2" Then

                Chart3.SaveImage(saveFileDialog1.FileName, format)


            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-3" Then


                Chart4.SaveImage(saveFileDialog1.FileName, format)


            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Quadrant-4" Then


                Chart5.SaveImage(saveFileDialog1.FileName, format)

            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Statistics" Then


                ' Statistics writes Chart6, matching the mapping used by the timers and the
                ' clipboard handler.
                Chart6.SaveImage(saveFileDialog1.FileName, format)

            End If

        End If

    End Sub
End Class
