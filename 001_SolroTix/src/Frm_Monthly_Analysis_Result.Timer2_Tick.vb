' Animates and exports the chart on whichever page Cbo_LoadTab selects: "All", the twelve month
' abbreviations and "Statistics" map in order to Chart1 through Chart14. A timer tick spins a pie
' or doughnut chart by advancing one shared angle field and writing it to the series'
' PieStartAngle property, so the rotation carries on from the same angle when the selection
' changes. One button saves the selected chart as an image file whose format follows the suffix of
' the chosen name. The other button renders the chart to an in-memory bitmap and places that on
' the clipboard. Option Compare Text makes every = string comparison and Select Case in this file
' ignore case, so a selection of "jan" still reaches Chart2.
Option Compare Text
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class Frm_Monthly_Analysis_Result
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on each Timer2 tick and does work only when ChkRotate is checked and lstChartType reads
    ''' Pie or Doughnut. Any other chart type leaves angle untouched and the chart still. Each tick
    ''' adds one degree, so a full turn takes 360 ticks.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' Cbo_LoadTab must have a selection: SelectedItem is Nothing when none is chosen, and
        ' calling ToString on Nothing raises NullReferenceException. A selection that matches none
        ' of the fourteen names falls through every branch, and the tick does nothing.
        If Cbo_LoadTab.SelectedItem.ToString = "All" Then
            If ChkRotate.Checked Then
                ' Both cases run identical steps, so this check only limits rotation to these two
                ' chart types.
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        ' The wrap test runs after the increment, so the value written stays in 0
                        ' to 359: at 359 the next tick reaches 360, resets to 0 and writes "0".
                        If angle >= 360 Then
                            angle = 0
                        End If
                        ' PieStartAngle is a named custom property of the series and takes its
                        ' value as a string. The lookup needs each chart to hold a series named
                        ' "Series1".
                        Chart1.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart1.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Jan" Then
            If ChkRotate.Checked Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        ' Jan reuses the same angle field as All. If Chart1 has turned to 90 and
                        ' the user then picks Jan, the next tick writes 91 to Chart2 rather than
                        ' starting it from 1.
                        Chart2.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart2.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Feb" Then
            If ChkRotate.Checked Then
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Mar" Then
            If ChkRotate.Checked Then
                Select Case lstChartType.Text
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Apr" Then
            If ChkRotate.Checked Then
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "May" Then
            If ChkRotate.Checked Then
                Select Case lstChartType.Text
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Jun" Then
            ' Each month branch targets the chart numbered one above its month's position, so Jun,
            ' the sixth month, drives Chart7.
            If ChkRotate.Checked Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart7.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart7.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Jul" Then
            If ChkRotate.Checked Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart8.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart8.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Aug" Then
            If ChkRotate.Checked Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart9.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart9.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Sep" Then
            If ChkRotate.Checked Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart10.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart10.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Oct" Then
            If ChkRotate.Checked Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart11.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart11.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Nov" Then
            If ChkRotate.Checked Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart12.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart12.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Dec" Then
            If ChkRotate.Checked Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart13.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart13.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            If ChkRotate.Checked Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        ' Chart14 is the Statistics page. As in every branch, a chart turns only
                        ' while its own page is selected, so the charts on unselected pages keep
                        ' their last start angle.
                        Chart14.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart14.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        End If
    End Sub
    ''' <summary>
    ''' Asks for a file name, picks a ChartImageFormat from the name's suffix and saves the chart on
    ''' the selected page. Cancelling the dialog saves nothing.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim saveFileDialog1 As New SaveFileDialog()
        ' Each filter is a description|pattern pair, which gives seven choices in this order:
        ' Bitmap, JPEG, PNG, EMF, GIF, TIFF, All files.
        saveFileDialog1.Filter = "Bitmap (*.bmp)|*.bmp|JPEG (*.jpg)|*.jpg|" & "PNG (*.png)|*.png|EMF (*.emf)|*.emf|" & "GIF (*.gif)|*.gif|TIFF (*.tif)|*.tif|" & "All files (*.*)|*.*"

        ' FilterIndex is 1-based, so 2 preselects JPEG. With the dialog's default AddExtension, a
        ' typed name such as "report" gains the chosen filter's extension and becomes
        ' "report.jpg", which the suffix tests below map to Jpeg.
        saveFileDialog1.FilterIndex = 2

        ' Puts the process's current directory back after the dialog closes, so browsing to
        ' another folder does not change how relative paths resolve afterwards.
        saveFileDialog1.RestoreDirectory = True

        If saveFileDialog1.ShowDialog() = DialogResult.OK Then
            ' Bmp is the fallback when no suffix test matches. Examples are "notes.txt" saved
            ' under All files, or "scan.tiff", whose last three letters "iff" match none of the
            ' tests.
            Dim format As ChartImageFormat = ChartImageFormat.Bmp
            ' String.EndsWith does not follow Option Compare Text, so each test passes
            ' OrdinalIgnoreCase and "CHART.JPG" is saved as Jpeg. The test also has
            ' no dot, so any name ending in these letters counts.
            If saveFileDialog1.FileName.EndsWith("bmp", StringComparison.OrdinalIgnoreCase) Then
                ' The suffixes are distinct three-letter endings, so the order of these tests does
                ' not change any result.
                format = ChartImageFormat.Bmp
            ElseIf saveFileDialog1.FileName.EndsWith("jpg", StringComparison.OrdinalIgnoreCase) Then
                format = ChartImageFormat.Jpeg
            ElseIf saveFileDialog1.FileName.EndsWith("emf", StringComparison.OrdinalIgnoreCase) Then
                format = ChartImageFormat.Emf
            ElseIf saveFileDialog1.FileName.EndsWith("gif", StringComparison.OrdinalIgnoreCase) Then
                format = ChartImageFormat.Gif
            ElseIf saveFileDialog1.FileName.EndsWith("png", StringComparison.OrdinalIgnoreCase) Then
                format = ChartImageFormat.Png
            ElseIf saveFileDialog1.FileName.EndsWith("tif", StringComparison.OrdinalIgnoreCase) Then
                format = ChartImageFormat.Tiff
            ElseIf saveFileDialog1.FileName.EndsWith("svg", StringComparison.OrdinalIgnoreCase) Then
                format = ChartImageFormat.Jpeg
            End If

            ' The page is read after the dialog closes. A selection that matches none of the
            ' fourteen names saves nothing, even though a file name was accepted.
            If (Cbo_LoadTab.SelectedItem.ToString = "All") Then
                Chart1.SaveImage(saveFileDialog1.FileName, format)
            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Jan") Then
                Chart2.SaveImage(saveFileDialog1.FileName, format)
            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Feb") Then
                Chart3.SaveImage(saveFileDialog1.FileName, format)
            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Mar") Then
                Chart4.SaveImage(saveFileDialog1.FileName, format)
            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Apr") Then
                Chart5.SaveImage(saveFileDialog1.FileName, format)
            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "May") Then
                Chart6.SaveImage(saveFileDialog1.FileName, format)
            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Jun") Then
                Chart7.SaveImage(saveFileDialog1.FileName, format)
            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Jul") Then
                Chart8.SaveImage(saveFileDialog1.FileName, format)
            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Aug") Then
                Chart9.SaveImage(saveFileDialog1.FileName, format)
            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Sep") Then
                Chart10.SaveImage(saveFileDialog1.FileName, format)
            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Oct") Then
                Chart11.SaveImage(saveFileDialog1.FileName, format)
            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Nov") Then
                Chart12.SaveImage(saveFileDialog1.FileName, format)
            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Dec") Then
                Chart13.SaveImage(saveFileDialog1.FileName, format)
            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Statistics") Then
                Chart14.SaveImage(saveFileDialog1.FileName, format)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Copies the chart on the selected page to the clipboard as a bitmap without writing to disk.
    ''' As in the other handlers, Cbo_LoadTab needs a selection for ToString to succeed.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If (Cbo_LoadTab.SelectedItem.ToString = "All") Then
            ' Each branch creates its own stream and bitmap and disposes both before leaving, so
            ' nothing carries over between clicks.
            Dim ms As New System.IO.MemoryStream()
            ' This overload takes System.Drawing.Imaging.ImageFormat, not the ChartImageFormat
            ' used for file saves, and writes BMP bytes into the memory stream.
            Chart1.SaveImage(ms, Imaging.ImageFormat.Bmp)
            ' Decodes the BMP bytes back into a Bitmap. GDI+ needs the source stream to stay open
            ' for the bitmap's lifetime, which is why ms is disposed only after bmpImage.
            Dim bmpImage As New System.Drawing.Bitmap(ms)
            ' Passing True asks the clipboard to keep the data after this application exits. That
            ' lets the bitmap be disposed right after the call while the clipboard keeps its
            ' image.
            Clipboard.SetDataObject(bmpImage, True)
            bmpImage.Dispose()
            ms.Dispose()

        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Jan") Then
            Dim ms As New System.IO.MemoryStream()
            Chart2.SaveImage(ms, Imaging.ImageFormat.Bmp)
            Dim bmpImage As New System.Drawing.Bitmap(ms)
            Clipboard.SetDataObject(bmpImage, True)
            bmpImage.Dispose()
            ms.Dispose()
        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Feb") Then
            Dim ms As New System.IO.MemoryStream()
            Chart3.SaveImage(ms, Imaging.ImageFormat.Bmp)
            Dim bmpImage As New System.Drawing.Bitmap(ms)
            Clipboard.SetDataObject(bmpImage, True)
            bmpImage.Dispose()
            ms.Dispose()
        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Mar") Then
            Dim ms As New System.IO.MemoryStream()
            Chart4.SaveImage(ms, Imaging.ImageFormat.Bmp)
            Dim bmpImage As New System.Drawing.Bitmap(ms)
            Clipboard.SetDataObject(bmpImage, True)
            bmpImage.Dispose()
            ms.Dispose()
        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Apr") Then
            Dim ms As New System.IO.MemoryStream()
            Chart5.SaveImage(ms, Imaging.ImageFormat.Bmp)
            Dim bmpImage As New System.Drawing.Bitmap(ms)
            Clipboard.SetDataObject(bmpImage, True)
            bmpImage.Dispose()
            ms.Dispose()
        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "May") Then
            Dim ms As New System.IO.MemoryStream()
            Chart6.SaveImage(ms, Imaging.ImageFormat.Bmp)
            Dim bmpImage As New System.Drawing.Bitmap(ms)
            Clipboard.SetDataObject(bmpImage, True)
            bmpImage.Dispose()
            ms.Dispose()

        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Jun") Then
            Dim ms As New System.IO.MemoryStream()
            Chart7.SaveImage(ms, Imaging.ImageFormat.Bmp)
            Dim bmpImage As New System.Drawing.Bitmap(ms)
            Clipboard.SetDataObject(bmpImage, True)
            bmpImage.Dispose()
            ms.Dispose()
        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Jul") Then
            Dim ms As New System.IO.MemoryStream()
            Chart8.SaveImage(ms, Imaging.ImageFormat.Bmp)
            Dim bmpImage As New System.Drawing.Bitmap(ms)
            Clipboard.SetDataObject(bmpImage, True)
            bmpImage.Dispose()
            ms.Dispose()
        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Aug") Then
            Dim ms As New System.IO.MemoryStream()
            Chart9.SaveImage(ms, Imaging.ImageFormat.Bmp)
            Dim bmpImage As New System.Drawing.Bitmap(ms)
            Clipboard.SetDataObject(bmpImage, True)
            bmpImage.Dispose()
            ms.Dispose()
        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Sep") Then
            Dim ms As New System.IO.MemoryStream()
            Chart10.SaveImage(ms, Imaging.ImageFormat.Bmp)
            Dim bmpImage As New System.Drawing.Bitmap(ms)
            Clipboard.SetDataObject(bmpImage, True)
            bmpImage.Dispose()
            ms.Dispose()
        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Oct") Then
            Dim ms As New System.IO.MemoryStream()
            Chart11.SaveImage(ms, Imaging.ImageFormat.Bmp)
            Dim bmpImage As New System.Drawing.Bitmap(ms)
            Clipboard.SetDataObject(bmpImage, True)
            bmpImage.Dispose()
            ms.Dispose()
        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Nov") Then
            Dim ms As New System.IO.MemoryStream()
            Chart12.SaveImage(ms, Imaging.ImageFormat.Bmp)
            Dim bmpImage As New System.Drawing.Bitmap(ms)
            Clipboard.SetDataObject(bmpImage, True)
            bmpImage.Dispose()
            ms.Dispose()
        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Dec") Then
            Dim ms As New System.IO.MemoryStream()
            Chart13.SaveImage(ms, Imaging.ImageFormat.Bmp)
            Dim bmpImage As New System.Drawing.Bitmap(ms)
            Clipboard.SetDataObject(bmpImage, True)
            bmpImage.Dispose()
            ms.Dispose()
        ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Statistics") Then
            Dim ms As New System.IO.MemoryStream()
            ' The Statistics branch repeats the same render, decode, copy and dispose steps for
            ' Chart14, so a change to one branch has to be made in all fourteen to keep them
            ' alike.
            Chart14.SaveImage(ms, Imaging.ImageFormat.Bmp)
            Dim bmpImage As New System.Drawing.Bitmap(ms)
            Clipboard.SetDataObject(bmpImage, True)
            bmpImage.Dispose()
            ms.Dispose()
        End If
    End Sub
End Class
