' Spins, saves and copies the chart that matches the text of Cbo_LoadTab's selected item:
' "DateStrata-All", "DateStrata-1" to "DateStrata-9" and "Statistics" map in that order to Chart1
' through Chart11, and any other text does nothing. Timer2 ticks step one shared angle field and
' write it as the start angle of the selected chart's Series1. Button1 asks for a file name, picks
' an image format from the name's last letters and saves that chart. Button2 renders the chart to
' an in-memory bitmap and puts it on the clipboard. Each handler reads the tab afresh, so no call
' order is needed, and Option Compare Text makes every = and Select Case string test here ignore
' case.
Option Compare Text
Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class Frm_DateAnalysisResult
    Inherits Form

    ''' <summary>
    ''' Rotates only while ChkRotate is checked and lstChartType reads "Doughnut" or "Pie"; in every
    ''' other state angle is left as it is, so spinning resumes from where it stopped. The angle
    ''' stays in 0 to 359: at 359 the increment gives 360, which is reset to 0, so one full turn
    ''' takes 360 ticks.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Dim chartType As String
        ' SelectedItem must not be Nothing, since ToString is called on it before any branch is
        ' chosen; the text is read again in each ElseIf until one matches.
        If Cbo_LoadTab.SelectedItem.ToString = "DateStrata-All" Then
            If ChkRotate.Checked Then
                chartType = lstChartType.Text
                ' Under Option Compare Text this match ignores case, so "pie" also rotates; both
                ' cases run the same steps and exist only to limit rotation to these two chart
                ' types.
                Select Case chartType
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        ' PieStartAngle is a chart custom property held as text in degrees, hence
                        ' angle.ToString; every chart is expected to have a series named Series1.
                        Chart1.Series("Series1")("PieStartAngle") = angle.ToString
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart1.Series("Series1")("PieStartAngle") = angle.ToString
                End Select
            End If


        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-1" Then
            ' "DateStrata-n" drives the chart one number higher, so "DateStrata-1" uses Chart2
            ' here and "DateStrata-4" later uses Chart5.
            If ChkRotate.Checked Then
                chartType = lstChartType.Text
                Select Case chartType
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        ' Only the selected chart gets the new angle; charts on other tabs keep
                        ' the last angle they received, and because angle is shared, a chart whose
                        ' tab is selected later takes up the current shared value on its first
                        ' tick rather than starting from 0.
                        Chart2.Series("Series1")("PieStartAngle") = angle.ToString
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart2.Series("Series1")("PieStartAngle") = angle.ToString
                End Select
            End If

        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-2" Then
            If ChkRotate.Checked Then
                chartType = lstChartType.Text
                Select Case chartType
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart3.Series("Series1")("PieStartAngle") = angle.ToString
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart3.Series("Series1")("PieStartAngle") = angle.ToString
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-3" Then
            If ChkRotate.Checked Then
                chartType = lstChartType.Text
                Select Case chartType
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart4.Series("Series1")("PieStartAngle") = angle.ToString
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart4.Series("Series1")("PieStartAngle") = angle.ToString
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-4" Then
            If ChkRotate.Checked Then
                chartType = lstChartType.Text
                Select Case chartType
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart5.Series("Series1")("PieStartAngle") = angle.ToString
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart5.Series("Series1")("PieStartAngle") = angle.ToString
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-5" Then
            If ChkRotate.Checked Then
                chartType = lstChartType.Text
                Select Case chartType
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart6.Series("Series1")("PieStartAngle") = angle.ToString
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart6.Series("Series1")("PieStartAngle") = angle.ToString
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-6" Then
            If ChkRotate.Checked Then
                chartType = lstChartType.Text
                Select Case chartType
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart7.Series("Series1")("PieStartAngle") = angle.ToString
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart7.Series("Series1")("PieStartAngle") = angle.ToString
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-7" Then
            If ChkRotate.Checked Then
                chartType = lstChartType.Text
                Select Case chartType
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart8.Series("Series1")("PieStartAngle") = angle.ToString
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart8.Series("Series1")("PieStartAngle") = angle.ToString
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-8" Then
            If ChkRotate.Checked Then
                chartType = lstChartType.Text
                Select Case chartType
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart9.Series("Series1")("PieStartAngle") = angle.ToString
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart9.Series("Series1")("PieStartAngle") = angle.ToString
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-9" Then
            If ChkRotate.Checked Then
                chartType = lstChartType.Text
                Select Case chartType
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart10.Series("Series1")("PieStartAngle") = angle.ToString
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart10.Series("Series1")("PieStartAngle") = angle.ToString
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' "Statistics" is the last mapping and drives Chart11, the highest chart number in
            ' this file.
            If ChkRotate.Checked Then
                chartType = lstChartType.Text
                Select Case chartType
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart11.Series("Series1")("PieStartAngle") = angle.ToString
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart11.Series("Series1")("PieStartAngle") = angle.ToString
                End Select
            End If

        End If

    End Sub


    ''' <summary>
    ''' Writes a file only when the dialog returns OK; cancelling writes nothing, and a tab text
    ''' matching none of the eleven names shows the dialog but saves no chart.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Show standard save file dialog
        Dim sfd As New SaveFileDialog

        ' Entries come in description|pattern pairs, seven in all, so valid FilterIndex values run
        ' from 1 to 7.
        sfd.Filter = "Bitmap (*.bmp)|*.bmp|JPEG (*.jpg)|*.jpg|PNG (*.png)|*.png|EMF (*.emf)|*.emf|GIF (*.gif)|*.gif|TIFF (*.tif)|*.tif|All files (*.*)|*.*"
        ' FilterIndex counts from 1, so 2 preselects the JPEG entry rather than Bitmap.
        sfd.FilterIndex = 2
        ' The process's current directory is put back after the dialog closes, so later relative
        ' paths do not point into the folder the user browsed to.
        sfd.RestoreDirectory = True

        If sfd.ShowDialog() = DialogResult.OK Then

            ' Bmp is kept when no ending below matches, e.g. "notes.txt" chosen under All files is
            ' written as bitmap data.
            Dim format As ChartImageFormat = ChartImageFormat.Bmp

            ' String.EndsWith is not affected by Option Compare Text, so each test passes
            ' OrdinalIgnoreCase and "chart.PNG" is saved as Png. The check has no dot, so any name
            ' ending in these letters matches.
            If sfd.FileName.EndsWith("bmp", StringComparison.OrdinalIgnoreCase) Then
                format = ChartImageFormat.Bmp

            ElseIf sfd.FileName.EndsWith("jpg", StringComparison.OrdinalIgnoreCase) Then
                format = ChartImageFormat.Jpeg

            ElseIf sfd.FileName.EndsWith("emf", StringComparison.OrdinalIgnoreCase) Then
                format = ChartImageFormat.Emf

            ElseIf sfd.FileName.EndsWith("gif", StringComparison.OrdinalIgnoreCase) Then
                format = ChartImageFormat.Gif

            ElseIf sfd.FileName.EndsWith("png", StringComparison.OrdinalIgnoreCase) Then
                format = ChartImageFormat.Png

            ElseIf sfd.FileName.EndsWith("tif", StringComparison.OrdinalIgnoreCase) Then
                format = ChartImageFormat.Tiff

            ElseIf sfd.FileName.EndsWith("svg", StringComparison.OrdinalIgnoreCase) Then
                ' A name ending in "svg" gets JPEG data under that name, since this branch sets
                ' Jpeg.
                format = ChartImageFormat.Jpeg
            End If

            ' The format passed to SaveImage, not the extension, decides the bytes written, so the
            ' file's content matches its extension only when one of the tests above hit.
            If Cbo_LoadTab.SelectedItem.ToString = "DateStrata-All" Then
                Chart1.SaveImage(sfd.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-1" Then
                Chart2.SaveImage(sfd.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-2" Then
                Chart3.SaveImage(sfd.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-3" Then
                Chart4.SaveImage(sfd.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-4" Then
                Chart5.SaveImage(sfd.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-5" Then
                Chart6.SaveImage(sfd.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-6" Then
                Chart7.SaveImage(sfd.FileName, format)

            ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-7" Then
                Chart8.SaveImage(sfd.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-8" Then
                Chart9.SaveImage(sfd.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-9" Then
                Chart10.SaveImage(sfd.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
                ' "Statistics" saves Chart11, the same mapping Timer2_Tick uses.
                Chart11.SaveImage(sfd.FileName, format)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The chart is rendered as BMP into a MemoryStream, a Bitmap is built from that stream, and
    ''' the Bitmap goes on the clipboard; a tab text matching none of the names copies nothing and
    ''' leaves the clipboard as it was.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If Cbo_LoadTab.SelectedItem.ToString = "DateStrata-All" Then
            ' The stream and bitmap are local to each branch, so nothing from one copy outlives
            ' the click.
            Dim mstream As New MemoryStream()
            Chart1.SaveImage(mstream, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bm As New Drawing.Bitmap(mstream)
            ' Passing True asks for the data to stay on the clipboard after the application exits,
            ' so the clipboard no longer relies on bm once the call returns and bm can be disposed
            ' straight after.
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            ' A Bitmap built from a stream may read from that stream for as long as the Bitmap
            ' lives, which is why the stream is disposed only after bm.
            mstream.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-1" Then
            Dim mstream As New MemoryStream()
            Chart2.SaveImage(mstream, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bm As New Drawing.Bitmap(mstream)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            mstream.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-2" Then
            Dim mstream As New MemoryStream()
            Chart3.SaveImage(mstream, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bm As New Drawing.Bitmap(mstream)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            mstream.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-3" Then
            Dim mstream As New MemoryStream()
            Chart4.SaveImage(mstream, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bm As New Drawing.Bitmap(mstream)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            mstream.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-4" Then
            Dim mstream As New MemoryStream()
            ' Same steps as the first branch; "DateStrata-4" copies Chart5, one number above the
            ' stratum.
            Chart5.SaveImage(mstream, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bm As New Drawing.Bitmap(mstream)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            mstream.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-5" Then
            Dim mstream As New MemoryStream()
            Chart6.SaveImage(mstream, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bm As New Drawing.Bitmap(mstream)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            mstream.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-6" Then
            Dim mstream As New MemoryStream()
            Chart7.SaveImage(mstream, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bm As New Drawing.Bitmap(mstream)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            mstream.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-7" Then
            Dim mstream As New MemoryStream()
            Chart8.SaveImage(mstream, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bm As New Drawing.Bitmap(mstream)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            mstream.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-8" Then
            Dim mstream As New MemoryStream()
            Chart9.SaveImage(mstream, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bm As New Drawing.Bitmap(mstream)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            mstream.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "DateStrata-9" Then
            Dim mstream As New MemoryStream()
            Chart10.SaveImage(mstream, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bm As New Drawing.Bitmap(mstream)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            mstream.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            Dim mstream As New MemoryStream()
            ' "Statistics" copies Chart11, closing the same eleven-way mapping used by the timer
            ' and the save button.
            Chart11.SaveImage(mstream, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim bm As New Drawing.Bitmap(mstream)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            mstream.Dispose()
        End If

    End Sub

End Class
