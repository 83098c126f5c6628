' Drives the chart views of a results form, choosing the chart by the text of Cbo_LoadTab:
' CharStrata-All goes to Chart1, CharStrata-1 through CharStrata-9 go to Chart2 through Chart10,
' and Statistics goes to Chart11. A timer tick spins the selected chart's Series1 when rotation is
' checked. One button saves that chart to an image file picked in a save dialog, and another
' copies it to the clipboard as a bitmap. All three handlers repeat the same tab-to-chart chain,
' so a new tab needs a branch in each. Option Compare Text makes the = tests and Select Case
' matches here ignore case.
Option Compare Text

Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Frm_CharacterAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Advances the pie start angle of the chart on the visible tab by one degree per tick. Every
    ''' branch reads and writes the single shared angle, so switching tabs carries on from the
    ''' current value rather than from zero. Cbo_LoadTab must have a selected item, because
    ''' SelectedItem.ToString on Nothing throws NullReferenceException. A selection matching none of
    ''' the eleven names does nothing.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer2.Tick
        ' The tab text is read again in each ElseIf test, so the first name that matches picks the
        ' chart. Because of Option Compare Text, "charstrata-all" would also match here.
        If Cbo_LoadTab.SelectedItem.ToString = "CharStrata-All" Then
            ' With rotation unchecked, the tick leaves both angle and chart untouched, so rotation
            ' resumes from the same angle when it is checked again.
            If ChkRotate.Checked = True Then
                ' Only the Pie and Doughnut types rotate, since PieStartAngle applies to them. For
                ' any other text in lstChartType, the tick falls through and angle stays as it is.
                Select Case (lstChartType.Text)
                    Case "Doughnut"
                        ' The angle wraps after the increment. For example, 358 becomes 359 and is
                        ' applied, then 359 becomes 360 and is reset to 0 before it is written, so
                        ' a value that starts inside 0 to 359 stays in that range.
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        ' PieStartAngle is a custom property set on the series by name, so it
                        ' takes a string. The series must be named exactly "Series1" on this
                        ' chart.
                        Chart1.Series("Series1")("PieStartAngle") = angle.ToString
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart1.Series("Series1")("PieStartAngle") = angle.ToString
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-1" Then
            ' Same rotation step as above, aimed at Chart2. The Doughnut and Pie arms differ only
            ' in their Case label.
            If ChkRotate.Checked = True Then
                Select Case (lstChartType.Text)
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-2" Then
            ' Same rotation step, aimed at Chart3.
            If ChkRotate.Checked = True Then
                Select Case (lstChartType.Text)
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-3" Then
            If ChkRotate.Checked = True Then
                Select Case (lstChartType.Text)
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-4" Then
            If ChkRotate.Checked = True Then
                Select Case (lstChartType.Text)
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-5" Then
            If ChkRotate.Checked = True Then
                Select Case (lstChartType.Text)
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-6" Then
            ' Same rotation step, aimed at Chart7. Each CharStrata-N tab maps to chart number N +
            ' 1.
            If ChkRotate.Checked = True Then
                Select Case (lstChartType.Text)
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-7" Then
            If ChkRotate.Checked = True Then
                Select Case (lstChartType.Text)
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-8" Then
            If ChkRotate.Checked = True Then
                Select Case (lstChartType.Text)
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-9" Then
            If ChkRotate.Checked = True Then
                Select Case (lstChartType.Text)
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
            ' The Statistics tab uses Chart11, the last chart in the chain.
            If ChkRotate.Checked = True Then
                Select Case (lstChartType.Text)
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
    ''' Asks for a file name, picks the image format from the name's ending, then saves the chart of
    ''' the current tab in that format. If the dialog is cancelled, nothing is written.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim SFD As New SaveFileDialog
        Dim ImageFormat__1 As System.Windows.Forms.DataVisualization.Charting.ChartImageFormat
        ' The filter has seven pairs of description and pattern joined by |. The order sets the
        ' one-based indexes: Bitmap is 1, JPEG is 2, PNG is 3, EMF is 4, GIF is 5, TIFF is 6 and
        ' All files is 7.
        SFD.Filter = "Bitmap (*.bmp)|*.bmp|JPEG (*.jpg)|*.jpg|PNG (*.png)|*.png|" +
                                "EMF (*.emf)|*.emf|GIF (*.gif)|*.gif|" +
                                "TIFF (*.tif)|*.tif|All files (*.*)|*.*"
        ' FilterIndex is one-based, so 2 selects JPEG as the type shown when the dialog opens.
        SFD.FilterIndex = 2
        ' RestoreDirectory puts the process's current directory back after the dialog closes, so
        ' browsing does not change later relative paths.
        SFD.RestoreDirectory = True
        If SFD.ShowDialog() = DialogResult.OK Then
            ' Bmp is the fallback for names that match no ending below. For example, "report.tiff"
            ' ends in "iff", not "tif", so it is written as Bmp. A name typed under All files with
            ' no known ending is also written as Bmp.
            ImageFormat__1 = ChartImageFormat.Bmp
            ' EndsWith is a .NET call, so Option Compare Text does not affect it; each test passes
            ' OrdinalIgnoreCase, so a name such as "CHART.PNG" is written as PNG.
            ' Only the final letters are checked, not the dot before them.
            If SFD.FileName.EndsWith("bmp", StringComparison.OrdinalIgnoreCase) Then
                ImageFormat__1 = ChartImageFormat.Bmp
            ElseIf SFD.FileName.EndsWith("jpg", StringComparison.OrdinalIgnoreCase) Then
                ImageFormat__1 = ChartImageFormat.Jpeg
            ElseIf SFD.FileName.EndsWith("emf", StringComparison.OrdinalIgnoreCase) Then
                ImageFormat__1 = ChartImageFormat.Emf
            ElseIf SFD.FileName.EndsWith("gif", StringComparison.OrdinalIgnoreCase) Then
                ImageFormat__1 = ChartImageFormat.Gif
            ElseIf SFD.FileName.EndsWith("png", StringComparison.OrdinalIgnoreCase) Then
                ImageFormat__1 = ChartImageFormat.Png
            ElseIf SFD.FileName.EndsWith("tif", StringComparison.OrdinalIgnoreCase) Then
                ImageFormat__1 = ChartImageFormat.Tiff
            ElseIf SFD.FileName.EndsWith("svg", StringComparison.OrdinalIgnoreCase) Then
                ImageFormat__1 = ChartImageFormat.Jpeg
            End If
            ' The chart is picked with the same chain as Timer2_Tick. If the tab matches no name,
            ' the file name is accepted but no image is saved.
            If Cbo_LoadTab.SelectedItem.ToString = "CharStrata-All" Then
                Chart1.SaveImage(SFD.FileName, ImageFormat__1)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-1" Then
                Chart2.SaveImage(SFD.FileName, ImageFormat__1)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-2" Then
                Chart3.SaveImage(SFD.FileName, ImageFormat__1)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-3" Then
                Chart4.SaveImage(SFD.FileName, ImageFormat__1)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-4" Then
                Chart5.SaveImage(SFD.FileName, ImageFormat__1)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-5" Then
                Chart6.SaveImage(SFD.FileName, ImageFormat__1)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-6" Then
                Chart7.SaveImage(SFD.FileName, ImageFormat__1)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-7" Then
                Chart8.SaveImage(SFD.FileName, ImageFormat__1)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-8" Then
                Chart9.SaveImage(SFD.FileName, ImageFormat__1)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-9" Then
                Chart10.SaveImage(SFD.FileName, ImageFormat__1)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
                Chart11.SaveImage(SFD.FileName, ImageFormat__1)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Renders the current tab's chart as BMP into memory, wraps it in a Bitmap and puts it on the
    ''' clipboard. Every branch runs the same five steps and differs only in which chart it renders.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If Cbo_LoadTab.SelectedItem.ToString = "CharStrata-All" Then
            ' The image goes through a MemoryStream rather than a file, so copying leaves nothing
            ' on disk.
            Dim stream__2 As New MemoryStream()
            Chart1.SaveImage(stream__2, System.Drawing.Imaging.ImageFormat.Bmp)
            ' A Bitmap built from a stream needs that stream to stay open while the Bitmap is in
            ' use, so the stream is disposed only after the Bitmap.
            Dim bmp As New Bitmap(stream__2)
            ' Passing True asks the clipboard to keep its own copy of the data, so the image stays
            ' available after bmp is disposed on the next line, and after the program exits.
            Clipboard.SetDataObject(bmp, True)
            ' The order is Bitmap first, then stream. Reversing it would close the stream while
            ' the Bitmap still depends on it.
            bmp.Dispose()
            stream__2.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-1" Then
            Dim stream__2 As New MemoryStream()
            Chart2.SaveImage(stream__2, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bmp As New Bitmap(stream__2)
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            stream__2.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-2" Then
            Dim stream__2 As New MemoryStream()
            Chart3.SaveImage(stream__2, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bmp As New Bitmap(stream__2)
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            stream__2.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-3" Then
            Dim stream__2 As New MemoryStream()
            Chart4.SaveImage(stream__2, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bmp As New Bitmap(stream__2)
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            stream__2.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-4" Then
            Dim stream__2 As New MemoryStream()
            Chart5.SaveImage(stream__2, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bmp As New Bitmap(stream__2)
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            stream__2.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-5" Then
            Dim stream__2 As New MemoryStream()
            Chart6.SaveImage(stream__2, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bmp As New Bitmap(stream__2)
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            stream__2.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-6" Then
            Dim stream__2 As New MemoryStream()
            Chart7.SaveImage(stream__2, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bmp As New Bitmap(stream__2)
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            stream__2.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-7" Then
            Dim stream__2 As New MemoryStream()
            Chart8.SaveImage(stream__2, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bmp As New Bitmap(stream__2)
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            stream__2.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-8" Then
            Dim stream__2 As New MemoryStream()
            Chart9.SaveImage(stream__2, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bmp As New Bitmap(stream__2)
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            stream__2.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "CharStrata-9" Then
            Dim stream__2 As New MemoryStream()
            Chart10.SaveImage(stream__2, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bmp As New Bitmap(stream__2)
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            stream__2.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            Dim stream__2 As New MemoryStream()
            Chart11.SaveImage(stream__2, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bmp As New Bitmap(stream__2)
            Clipboard.SetDataObject(bmp, True)
            bmp.Dispose()
            stream__2.Dispose()
        End If
    End Sub
End Class
