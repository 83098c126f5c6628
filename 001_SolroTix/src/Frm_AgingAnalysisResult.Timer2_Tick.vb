' Option Compare Text makes every string comparison in this file case-insensitive, including the =
' tests and Select Case labels below, so "agingrule-1" selects the same chart as "AgingRule-1".
' The form holds one chart per entry of Cbo_LoadTab: "AgingRule-All" maps to Chart1, "AgingRule-N"
' maps to Chart(N+1), and "Statistics" maps to Chart11. Each of the three handlers reads the
' current Cbo_LoadTab entry to pick the chart to act on. The timer spins a pie or doughnut chart
' by stepping the shared angle field. The two buttons render the same chart either to an image
' file or to the clipboard.
Option Compare Text

Imports System.Windows.Forms.DataVisualization.Charting
Imports System.IO

Partial Public Class Frm_AgingAnalysisResult
    Inherits Form

    ''' <summary>
    ''' On each tick, while ChkRotate is checked and the chart type is Pie or Doughnut, this
    ''' advances the start angle of the chosen chart's Series1 by one degree. A full turn therefore
    ''' takes 360 ticks. The angle field is shared by all eleven charts, so switching tabs carries
    ''' on from the current angle instead of starting at zero.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' Cbo_LoadTab must have a selected item, because SelectedItem.ToString is called on it in
        ' every branch. An entry that matches none of the eleven names leaves both the angle and
        ' all charts unchanged.
        If Cbo_LoadTab.SelectedItem.ToString = "AgingRule-All" Then
            If ChkRotate.Checked = True Then
                ' Any chart type other than Doughnut or Pie matches no Case, so the angle stops
                ' advancing until one of those two types is chosen again.
                Select Case lstChartType.Text
                    Case "Doughnut"
                        ' The wrap keeps angle in the range 0 to 359. For example, 359 becomes 360
                        ' and is then reset to 0, so the value written is always a valid start
                        ' angle.
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        ' PieStartAngle is a custom series property, so it is set through the
                        ' string indexer with the number converted to text.
                        Chart1.Series("Series1")("PieStartAngle") = angle.ToString
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart1.Series("Series1")("PieStartAngle") = angle.ToString

                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-1" Then
            ' Each of the following branches has the same steps as the first one and differs only
            ' in the chart it updates. Here that chart is Chart2.
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart2.Series("Series1")("PieStartAngle") = angle.ToString
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart2.Series("Series1")("PieStartAngle") = angle.ToString
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-2" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart3.Series("Series1")("PieStartAngle") = angle.ToString
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart3.Series("Series1")("PieStartAngle") = angle.ToString
                End Select
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-3" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart4.Series("Series1")("PieStartAngle") = angle.ToString
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart4.Series("Series1")("PieStartAngle") = angle.ToString
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-4" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart5.Series("Series1")("PieStartAngle") = angle.ToString
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart5.Series("Series1")("PieStartAngle") = angle.ToString
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-5" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart6.Series("Series1")("PieStartAngle") = angle.ToString
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart6.Series("Series1")("PieStartAngle") = angle.ToString
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-6" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart7.Series("Series1")("PieStartAngle") = angle.ToString
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart7.Series("Series1")("PieStartAngle") = angle.ToString
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-7" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart8.Series("Series1")("PieStartAngle") = angle.ToString
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart8.Series("Series1")("PieStartAngle") = angle.ToString
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-8" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart9.Series("Series1")("PieStartAngle") = angle.ToString
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart9.Series("Series1")("PieStartAngle") = angle.ToString
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-9" Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart10.Series("Series1")("PieStartAngle") = angle.ToString
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart10.Series("Series1")("PieStartAngle") = angle.ToString
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' The Statistics entry drives Chart11, the last of the charts.
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart11.Series("Series1")("PieStartAngle") = angle.ToString
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart11.Series("Series1")("PieStartAngle") = angle.ToString
                End Select
            End If
        End If

    End Sub

    ''' <summary>
    ''' Asks the user for a file name, picks an image format from the name's ending, and saves the
    ''' chart belonging to the current Cbo_LoadTab entry. If the dialog is cancelled, nothing is
    ''' written.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim saveFileDialog1 As New SaveFileDialog()
        saveFileDialog1.Filter = "Bitmap (*.bmp)|*.bmp|JPEG (*.jpg)|*.jpg|PNG (*.png)|*.png|EMF (*.emf)|*.emf|" & "GIF (*.gif)|*.gif|TIFF (*.tif)|*.tif|All files (*.*)|*.*"
        ' FilterIndex is 1-based, so 2 preselects the JPEG entry of the filter list.
        saveFileDialog1.FilterIndex = 2
        ' RestoreDirectory puts the process's current directory back after the dialog closes.
        ' Relative paths used elsewhere in the program are therefore not moved by the user's
        ' browsing.
        saveFileDialog1.RestoreDirectory = True

        If saveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Bmp is the fallback. A name chosen under "All files" whose ending matches none of
            ' the tests below, such as "report.txt", is saved as a bitmap.
            Dim ImgFormat As ChartImageFormat = ChartImageFormat.Bmp

            ' EndsWith is not affected by Option Compare Text, so each test passes
            ' OrdinalIgnoreCase. It checks the letters without a leading dot, so "mybmp"
            ' matches.
            If saveFileDialog1.FileName.EndsWith("bmp", StringComparison.OrdinalIgnoreCase) Then
                ImgFormat = ChartImageFormat.Bmp
            ElseIf saveFileDialog1.FileName.EndsWith("jpg", StringComparison.OrdinalIgnoreCase) Then
                ImgFormat = ChartImageFormat.Jpeg
            ElseIf saveFileDialog1.FileName.EndsWith("emf", StringComparison.OrdinalIgnoreCase) Then
                ImgFormat = ChartImageFormat.Emf
            ElseIf saveFileDialog1.FileName.EndsWith("gif", StringComparison.OrdinalIgnoreCase) Then
                ImgFormat = ChartImageFormat.Gif
            ElseIf saveFileDialog1.FileName.EndsWith("png", StringComparison.OrdinalIgnoreCase) Then
                ImgFormat = ChartImageFormat.Png
            ElseIf saveFileDialog1.FileName.EndsWith("tif", StringComparison.OrdinalIgnoreCase) Then
                ' The test checks only for "tif". A name ending in ".tiff" does not match it and
                ' keeps the Bmp fallback.
                ImgFormat = ChartImageFormat.Tiff
            ElseIf saveFileDialog1.FileName.EndsWith("svg", StringComparison.OrdinalIgnoreCase) Then
                ImgFormat = ChartImageFormat.Jpeg
            End If
            ' The chart is chosen only after a file name has been accepted. If the selected entry
            ' matches none of the names below, the dialog has already closed but no file is
            ' written.
            If Cbo_LoadTab.SelectedItem.ToString = "AgingRule-All" Then
                Chart1.SaveImage(saveFileDialog1.FileName, ImgFormat)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-1" Then
                Chart2.SaveImage(saveFileDialog1.FileName, ImgFormat)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-2" Then
                Chart3.SaveImage(saveFileDialog1.FileName, ImgFormat)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-3" Then
                Chart4.SaveImage(saveFileDialog1.FileName, ImgFormat)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-4" Then
                Chart5.SaveImage(saveFileDialog1.FileName, ImgFormat)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-5" Then
                Chart6.SaveImage(saveFileDialog1.FileName, ImgFormat)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-6" Then
                Chart7.SaveImage(saveFileDialog1.FileName, ImgFormat)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-7" Then
                Chart8.SaveImage(saveFileDialog1.FileName, ImgFormat)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-8" Then
                Chart9.SaveImage(saveFileDialog1.FileName, ImgFormat)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-9" Then
                Chart10.SaveImage(saveFileDialog1.FileName, ImgFormat)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
                ' SaveImage writes the file at the path the dialog returned. An existing file at
                ' that path is replaced.
                Chart11.SaveImage(saveFileDialog1.FileName, ImgFormat)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies the chart for the current Cbo_LoadTab entry to the clipboard as a bitmap. The chart
    ''' is rendered into memory first, so no temporary file is written. If the entry matches no
    ''' name, the clipboard is left unchanged.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If Cbo_LoadTab.SelectedItem.ToString = "AgingRule-All" Then
            Dim ms As New MemoryStream()
            ' The image is rendered as BMP into the memory stream, and that stream is then the
            ' source for the Bitmap built on the next step.
            Chart1.SaveImage(ms, System.Drawing.Imaging.ImageFormat.Bmp)

            ' The Bitmap is read from the stream. GDI+ needs that stream to stay open for the
            ' Bitmap's lifetime, so ms is disposed after bm.
            Dim bm As New Bitmap(ms)
            ' Passing True for the copy argument asks the clipboard to keep the data after this
            ' application exits, instead of holding only a reference to the object.
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            ms.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-1" Then
            ' This and every later branch repeat the same render, copy and dispose steps, each for
            ' its own chart. Here the chart is Chart2.
            Dim ms As New MemoryStream()
            Chart2.SaveImage(ms, System.Drawing.Imaging.ImageFormat.Bmp)

            Dim bm As New Bitmap(ms)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            ms.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-2" Then
            Dim ms As New MemoryStream()
            Chart3.SaveImage(ms, System.Drawing.Imaging.ImageFormat.Bmp)

            Dim bm As New Bitmap(ms)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            ms.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-3" Then
            Dim ms As New MemoryStream()
            Chart4.SaveImage(ms, System.Drawing.Imaging.ImageFormat.Bmp)

            Dim bm As New Bitmap(ms)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            ms.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-4" Then
            Dim ms As New MemoryStream()
            Chart5.SaveImage(ms, System.Drawing.Imaging.ImageFormat.Bmp)

            Dim bm As New Bitmap(ms)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            ms.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-5" Then
            Dim ms As New MemoryStream()
            Chart6.SaveImage(ms, System.Drawing.Imaging.ImageFormat.Bmp)

            Dim bm As New Bitmap(ms)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            ms.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-6" Then
            Dim ms As New MemoryStream()
            Chart7.SaveImage(ms, System.Drawing.Imaging.ImageFormat.Bmp)

            Dim bm As New Bitmap(ms)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            ms.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-7" Then
            Dim ms As New MemoryStream()
            Chart8.SaveImage(ms, System.Drawing.Imaging.ImageFormat.Bmp)

            Dim bm As New Bitmap(ms)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            ms.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-8" Then
            Dim ms As New MemoryStream()
            Chart9.SaveImage(ms, System.Drawing.Imaging.ImageFormat.Bmp)

            Dim bm As New Bitmap(ms)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            ms.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "AgingRule-9" Then
            Dim ms As New MemoryStream()
            Chart10.SaveImage(ms, System.Drawing.Imaging.ImageFormat.Bmp)

            Dim bm As New Bitmap(ms)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            ms.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' For the Statistics entry the image comes from Chart11. As in the other branches, a
            ' new stream and Bitmap are created per click, and both are disposed before the
            ' handler returns.
            Dim ms As New MemoryStream()
            Chart11.SaveImage(ms, System.Drawing.Imaging.ImageFormat.Bmp)

            Dim bm As New Bitmap(ms)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            ms.Dispose()
        End If
    End Sub
End Class
