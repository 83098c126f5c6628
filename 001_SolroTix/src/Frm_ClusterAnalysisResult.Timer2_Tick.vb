' Animates and exports the chart shown for the tab selected in Cbo_LoadTab. Each tick of Timer2
' turns the pie or doughnut on that chart one degree. Button1 saves the chart to a file, and
' Button2 copies it to the clipboard as a bitmap. All three handlers map the tab text the same
' way: "Cluster-All" goes to Chart1, "Cluster-1" to "Cluster-9" go to Chart2 to Chart10, and
' "Statistics" goes to Chart11; any other text does nothing. Option Compare Text makes those `=`
' tests and the Select Case on lstChartType.Text case-insensitive, and every handler calls
' ToString on SelectedItem, so each expects a tab to be selected.
Option Compare Text
Imports System.IO
Imports System.Data.OleDb
Imports PrisaRex_PF.DAO
Imports PRISAREX_PF
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices

Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Win32
Imports PRISAREX_GRD
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Imaging

Partial Public Class Frm_ClusterAnalysisResult
    Inherits System.Windows.Forms.Form




    ''' <summary>
    ''' Each tick moves the field angle forward by one degree and writes it to the selected chart as
    ''' its starting angle. This happens only while ChkRotate is checked and lstChartType reads
    ''' "Doughnut" or "Pie"; any other chart type leaves angle unchanged. One angle is shared by all
    ''' eleven charts, so changing tabs carries on from the current value instead of starting again
    ''' at zero.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer2.Tick
        ' The tab is read again on every tick, so picking another tab moves the rotation to that
        ' chart at once, and the chart left behind keeps its last start angle.
        If Cbo_LoadTab.SelectedItem.ToString() = "Cluster-All" Then
            If ChkRotate.Checked Then

                ' Under Option Compare Text, Select Case compares strings case-insensitively, so a
                ' lstChartType text of "pie" or "DOUGHNUT" still matches these cases.
                Select Case lstChartType.Text
                    Case ("Doughnut")
                        ' The wrap keeps angle between 0 and 359: from 359 the increment gives
                        ' 360, the test sets it to 0, and the chart is drawn from 0 degrees, never
                        ' 360.
                        angle += 1
                        If angle >= 360 Then angle = 0

                        ' PieStartAngle is a custom property of the series and is set as text, so
                        ' the integer is passed through ToString. The chart must contain a series
                        ' named "Series1".
                        Chart1.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case ("Pie")
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart1.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-1" Then
            If ChkRotate.Checked Then

                Select Case lstChartType.Text
                    Case ("Doughnut")
                        angle += 1
                        If angle >= 360 Then angle = 0

                        Chart2.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case ("Pie")
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart2.Series("Series1")("PieStartAngle") = angle.ToString()



                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-2" Then
            If ChkRotate.Checked Then

                Select Case lstChartType.Text
                    Case ("Doughnut")
                        angle += 1
                        If angle >= 360 Then angle = 0

                        Chart3.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case ("Pie")
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart3.Series("Series1")("PieStartAngle") = angle.ToString()



                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-3" Then
            If ChkRotate.Checked Then

                Select Case lstChartType.Text
                    Case ("Doughnut")
                        angle += 1
                        If angle >= 360 Then angle = 0

                        Chart4.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case ("Pie")
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart4.Series("Series1")("PieStartAngle") = angle.ToString()



                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-4" Then
            If ChkRotate.Checked Then

                Select Case lstChartType.Text
                    Case ("Doughnut")
                        angle += 1
                        If angle >= 360 Then angle = 0

                        Chart5.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case ("Pie")
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart5.Series("Series1")("PieStartAngle") = angle.ToString()



                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-5" Then
            If ChkRotate.Checked Then

                Select Case lstChartType.Text
                    Case ("Doughnut")
                        angle += 1
                        If angle >= 360 Then angle = 0

                        Chart6.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case ("Pie")
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart6.Series("Series1")("PieStartAngle") = angle.ToString()



                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-6" Then
            If ChkRotate.Checked Then

                Select Case lstChartType.Text
                    Case ("Doughnut")
                        angle += 1
                        If angle >= 360 Then angle = 0

                        Chart7.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case ("Pie")
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart7.Series("Series1")("PieStartAngle") = angle.ToString()



                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-7" Then
            If ChkRotate.Checked Then

                Select Case lstChartType.Text
                    Case ("Doughnut")
                        angle += 1
                        If angle >= 360 Then angle = 0

                        Chart8.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case ("Pie")
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart8.Series("Series1")("PieStartAngle") = angle.ToString()


                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-8" Then
            If ChkRotate.Checked Then

                Select Case lstChartType.Text
                    Case ("Doughnut")
                        angle += 1
                        If angle >= 360 Then angle = 0

                        Chart9.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case ("Pie")
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart9.Series("Series1")("PieStartAngle") = angle.ToString()

                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-9" Then
            If ChkRotate.Checked Then

                Select Case lstChartType.Text
                    Case ("Doughnut")
                        angle += 1
                        If angle >= 360 Then angle = 0

                        Chart10.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case ("Pie")
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart10.Series("Series1")("PieStartAngle") = angle.ToString()

                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Statistics" Then
            If ChkRotate.Checked Then

                Select Case lstChartType.Text
                    Case ("Doughnut")
                        angle += 1
                        If angle >= 360 Then angle = 0

                        ' These two cases do the same work for the statistics chart, just as every
                        ' branch above does for its own chart, so a change to the rotation step
                        ' has to be repeated in all of them.
                        Chart11.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case ("Pie")
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart11.Series("Series1")("PieStartAngle") = angle.ToString()

                End Select
            End If
        End If

    End Sub

    ''' <summary>
    ''' Asks for a file name, picks a chart image format from the name's ending, then saves the
    ''' chart for the selected tab in that format.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim sfd As New SaveFileDialog
        Dim sif As ChartImageFormat
        ' Image Filters
        sfd.Filter =
        "Bitmap (*.bmp)|*.bmp|" & _
        "JPEG (*.jpg)|*.jpg|" & _
        "PNG (*.png)|*.png|" & _
        "EMF (*.emf)|*.emf|" & _
        "GIF (*.gif)|*.gif|" & _
        "TIFF (*.tif)|*.tif|" & _
        "All files (*.*)|*.*"
        ' FilterIndex counts from 1, so 2 preselects the JPEG entry of the filter list.
        sfd.FilterIndex = 2
        ' RestoreDirectory makes the dialog put the process's current directory back after it
        ' closes, so relative paths elsewhere are not moved by the folder the user browsed to.
        sfd.RestoreDirectory = True

        ' Any result other than OK, such as Cancel, skips both the format choice and the save.
        If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Fine tune the right image format
            sif = ChartImageFormat.Bmp
            ' EndsWith is a method call, so Option Compare Text does not apply to it; each test
            ' passes OrdinalIgnoreCase, so a name ending in "PNG" is saved as Png. A name with no
            ' listed extension, for example one typed under "All files", keeps the Bmp format set
            ' just above.
            If sfd.FileName.EndsWith("bmp", StringComparison.OrdinalIgnoreCase) Then
                ' The tests run in a fixed order and each checks only the end of the name, with no
                ' dot required: "report.bmp" and "chartbmp" are both saved as Bmp.
                sif = ChartImageFormat.Bmp
            Else
                If sfd.FileName.EndsWith("jpg", StringComparison.OrdinalIgnoreCase) Then
                    sif = ChartImageFormat.Jpeg
                Else
                    If sfd.FileName.EndsWith("emf", StringComparison.OrdinalIgnoreCase) Then
                        sif = ChartImageFormat.Emf
                    Else
                        If sfd.FileName.EndsWith("gif", StringComparison.OrdinalIgnoreCase) Then
                            sif = ChartImageFormat.Gif
                        Else
                            If sfd.FileName.EndsWith("png", StringComparison.OrdinalIgnoreCase) Then
                                sif = ChartImageFormat.Png
                            Else
                                If sfd.FileName.EndsWith("tif", StringComparison.OrdinalIgnoreCase) Then
                                    sif = ChartImageFormat.Tiff
                                Else
                                    ' "svg" is not in the filter list, but a typed name ending in
                                    ' svg is matched here and written as Jpeg data under its svg
                                    ' name.
                                    If sfd.FileName.EndsWith("svg", StringComparison.OrdinalIgnoreCase) Then
                                        sif = ChartImageFormat.Jpeg
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' Save the image
            If Cbo_LoadTab.SelectedItem.ToString() = "Cluster-All" Then
                ' The tab is read after the dialog closes, so the chart saved is the one selected
                ' at that moment, with the same tab-to-chart mapping the timer uses.
                Chart1.SaveImage(sfd.FileName, sif)
            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-1" Then
                Chart2.SaveImage(sfd.FileName, sif)
            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-2" Then
                Chart3.SaveImage(sfd.FileName, sif)
            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-3" Then
                Chart4.SaveImage(sfd.FileName, sif)
            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-4" Then
                Chart5.SaveImage(sfd.FileName, sif)
            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-5" Then
                Chart6.SaveImage(sfd.FileName, sif)
            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-6" Then
                Chart7.SaveImage(sfd.FileName, sif)
            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-7" Then
                Chart8.SaveImage(sfd.FileName, sif)
            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-8" Then
                Chart9.SaveImage(sfd.FileName, sif)
            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-9" Then
                Chart10.SaveImage(sfd.FileName, sif)
            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Statistics" Then
                ' Tab text with no mapping saves nothing and raises no message, even after the
                ' user confirmed a file name.
                Chart11.SaveImage(sfd.FileName, sif)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Copies the chart for the selected tab to the clipboard by rendering it to an in-memory BMP,
    ''' loading that into a Bitmap, and handing the Bitmap over. Each branch builds and disposes its
    ''' own stream and bitmap.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If Cbo_LoadTab.SelectedItem.ToString() = "Cluster-All" Then
            ' A new MemoryStream per click keeps the image data separate from earlier copies;
            ' nothing is reused between clicks.
            Dim ms As New System.IO.MemoryStream()


            ' This SaveImage overload takes a System.Drawing.Imaging.ImageFormat, not the
            ' ChartImageFormat that Button1 uses, since it writes to a stream.
            Chart1.SaveImage(ms, ImageFormat.Bmp)
            ' A Bitmap built from a stream needs that stream to stay open for the Bitmap's whole
            ' life, so ms is disposed only after bm.
            Dim bm As Bitmap = New Bitmap(ms)
            ' The True argument asks that the data stay on the clipboard after the application
            ' exits, and the Bitmap is disposed right after this call.
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            ms.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-1" Then
            ' Same sequence as the "Cluster-All" branch, with Chart2 as the source.
            Dim ms As New System.IO.MemoryStream()


            Chart2.SaveImage(ms, ImageFormat.Bmp)
            Dim bm As Bitmap = New Bitmap(ms)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            ms.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-2" Then
            Dim ms As New System.IO.MemoryStream()


            Chart3.SaveImage(ms, ImageFormat.Bmp)
            Dim bm As Bitmap = New Bitmap(ms)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            ms.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-3" Then
            Dim ms As New System.IO.MemoryStream()


            Chart4.SaveImage(ms, ImageFormat.Bmp)
            Dim bm As Bitmap = New Bitmap(ms)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            ms.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-4" Then
            Dim ms As New System.IO.MemoryStream()


            Chart5.SaveImage(ms, ImageFormat.Bmp)
            Dim bm As Bitmap = New Bitmap(ms)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            ms.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-5" Then
            Dim ms As New System.IO.MemoryStream()


            Chart6.SaveImage(ms, ImageFormat.Bmp)
            Dim bm As Bitmap = New Bitmap(ms)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            ms.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-6" Then
            Dim ms As New System.IO.MemoryStream()


            Chart7.SaveImage(ms, ImageFormat.Bmp)
            Dim bm As Bitmap = New Bitmap(ms)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            ms.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-7" Then
            Dim ms As New System.IO.MemoryStream()


            Chart8.SaveImage(ms, ImageFormat.Bmp)
            Dim bm As Bitmap = New Bitmap(ms)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            ms.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-8" Then
            Dim ms As New System.IO.MemoryStream()


            Chart9.SaveImage(ms, ImageFormat.Bmp)
            Dim bm As Bitmap = New Bitmap(ms)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            ms.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Cluster-9" Then
            Dim ms As New System.IO.MemoryStream()


            Chart10.SaveImage(ms, ImageFormat.Bmp)
            Dim bm As Bitmap = New Bitmap(ms)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            ms.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Statistics" Then
            Dim ms As New System.IO.MemoryStream()


            ' The statistics chart goes through the same stream-to-bitmap-to-clipboard steps, so
            ' any change to how images are copied has to be made in all eleven branches.
            Chart11.SaveImage(ms, ImageFormat.Bmp)
            Dim bm As Bitmap = New Bitmap(ms)
            Clipboard.SetDataObject(bm, True)
            bm.Dispose()
            ms.Dispose()

        End If

    End Sub


End Class
