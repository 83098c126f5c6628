' Rotates, saves and copies the charts on a form that holds eleven Chart controls, choosing one
' from the text of the selected Cbo_LoadTab item. Every handler uses the same mapping:
' "Strata-All" goes to Chart1, "Strata-N" to Chart N+1 (so "Strata-4" is Chart5), and "Statistics"
' to Chart11; any other text matches no branch, and the handler does nothing. Option Compare Text
' makes the = tests and the Select Case on lstChartType.Text case-insensitive, so "strata-3" picks
' Chart4. The timer handler advances the form's angle field, which all charts share; the two
' button handlers only read the current selection and export the chosen chart.
Option Compare Text
Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Imaging
Partial Public Class Frm_NumericAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On each tick, advances the start angle of the selected chart by one degree when ChkRotate is
    ''' checked and lstChartType reads "Doughnut" or "Pie". Any other chart type leaves both the
    ''' angle and the chart unchanged. Cbo_LoadTab must have a selected item, since ToString is
    ''' called on SelectedItem before any test. The tick interval sets the spin speed: one degree
    ''' per tick, so a full turn takes 360 ticks.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' Each ElseIf calls SelectedItem.ToString() again, so every branch tests the item that is
        ' selected at the moment of the tick.
        If Cbo_LoadTab.SelectedItem.ToString() = "Strata-All" Then
            ' Checking ChkRotate inside each branch means that unchecking it freezes the chart at
            ' its current angle, because angle keeps its value between ticks.
            If ChkRotate.Checked = True Then
                ' Doughnut and Pie run identical steps; both read the same "PieStartAngle" custom
                ' property of the series.
                Select Case lstChartType.Text
                    Case "Doughnut"
                        ' The angle wraps so it stays in 0 to 359. For example, 358 becomes 359
                        ' and is written; on the next tick 359 becomes 360, is reset to 0, and 0
                        ' is written, so the chart never gets a value of 360.
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        ' Chart custom properties take string values, so the integer is written as
                        ' text. The series must be named "Series1" on this chart, or the Series
                        ' lookup fails.
                        Chart1.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then
                            angle = 0
                        End If
                        Chart1.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-1" Then
            ' The Strata-1 branch drives Chart2, one chart index above the strata number; each
            ' following Strata-N branch follows the same offset.
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-2" Then
            ' angle is one field shared by all branches. After switching from Strata-1 to
            ' Strata-2, Chart3 starts from wherever Chart2 left off, not from zero.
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-3" Then
            If ChkRotate.Checked = True Then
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-4" Then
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-5" Then
            If ChkRotate.Checked = True Then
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-6" Then
            If ChkRotate.Checked = True Then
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-7" Then
            If ChkRotate.Checked = True Then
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-8" Then
            If ChkRotate.Checked = True Then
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-9" Then
            If ChkRotate.Checked = True Then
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
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Statistics" Then
            ' Statistics is the last mapping and drives Chart11; a selection outside the eleven
            ' known texts falls through every branch without rotating anything.
            If ChkRotate.Checked = True Then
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
        End If
    End Sub

    ''' <summary>
    ''' Asks for a file name and writes the chart picked by Cbo_LoadTab to that file, choosing the
    ''' encoder from the end of the name. If the dialog is cancelled, nothing is written.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim dialog As New SaveFileDialog()

        ' There are seven filter entries, in the order BMP, JPEG, PNG, EMF, GIF, TIFF, All files.
        ' FilterIndex counts them from 1, so the chosen index depends on this order.
        dialog.Filter = "Bitmap (*.bmp)|*.bmp|JPEG (*.jpg)|*.jpg|PNG (*.png)|*.png|" + "EMF (*.emf)|*.emf|GIF (*.gif)|*.gif|TIFF (*.tif)|*.tif|" + "All files (*.*)|*.*"


        ' Index 2 preselects the JPEG entry, so a name typed without changing the filter gets a
        ' .jpg extension when the dialog adds one.
        dialog.FilterIndex = 2
        ' RestoreDirectory puts the process's current directory back after the dialog closes, so
        ' browsing in the dialog does not change relative paths used elsewhere.
        dialog.RestoreDirectory = True
        ' Only an OK result continues; cancelling or closing the dialog skips both the format
        ' choice and the save.
        If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Save using any format allowed. If not, defaults to bmp
            Dim format As ChartImageFormat = ChartImageFormat.Bmp
            ' EndsWith is a method call, so Option Compare Text does not apply to it; each test
            ' passes OrdinalIgnoreCase, so "Chart.JPG" is saved as Jpeg.
            If (dialog.FileName.EndsWith("bmp", StringComparison.OrdinalIgnoreCase)) Then
                ' The tests compare only the trailing letters, not a dot plus extension. A name
                ' such as "reportbmp" with no dot still matches here and is saved as a bitmap.
                format = ChartImageFormat.Bmp
            ElseIf (dialog.FileName.EndsWith("jpg", StringComparison.OrdinalIgnoreCase)) Then
                format = ChartImageFormat.Jpeg
            ElseIf (dialog.FileName.EndsWith("emf", StringComparison.OrdinalIgnoreCase)) Then
                format = ChartImageFormat.Emf
            ElseIf (dialog.FileName.EndsWith("gif", StringComparison.OrdinalIgnoreCase)) Then
                format = ChartImageFormat.Gif
            ElseIf (dialog.FileName.EndsWith("png", StringComparison.OrdinalIgnoreCase)) Then
                format = ChartImageFormat.Png
            ElseIf (dialog.FileName.EndsWith("tif", StringComparison.OrdinalIgnoreCase)) Then
                format = ChartImageFormat.Tiff
            ElseIf (dialog.FileName.EndsWith("svg", StringComparison.OrdinalIgnoreCase)) Then
                ' A name ending in "svg" is written with the Jpeg encoder; the dialog's filter
                ' list has no SVG entry, so such a name only arrives through "All files" or by
                ' typing it.
                format = ChartImageFormat.Jpeg
            End If
            ' The chart is picked after the format, from the combo selection at the time the
            ' dialog closes. SaveImage writes to the path exactly as returned by the dialog.
            If Cbo_LoadTab.SelectedItem.ToString() = "Strata-All" Then
                Chart1.SaveImage(dialog.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-1" Then
                Chart2.SaveImage(dialog.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-2" Then
                Chart3.SaveImage(dialog.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-3" Then
                Chart4.SaveImage(dialog.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-4" Then
                Chart5.SaveImage(dialog.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-5" Then
                Chart6.SaveImage(dialog.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-6" Then
                Chart7.SaveImage(dialog.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-7" Then
                Chart8.SaveImage(dialog.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-8" Then
                Chart9.SaveImage(dialog.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-9" Then
                Chart10.SaveImage(dialog.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Statistics" Then
                Chart11.SaveImage(dialog.FileName, format)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies the chart picked by Cbo_LoadTab to the clipboard as a bitmap. It renders the chart
    ''' into a memory stream, loads a Bitmap from that stream, and hands the Bitmap to the
    ''' clipboard.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If Cbo_LoadTab.SelectedItem.ToString() = "Strata-All" Then
            ' Each branch declares its own stream and bitmap, so these names are local to the
            ' branch that runs.
            Dim stream As New MemoryStream()
            ' This overload takes a System.Drawing.Imaging.ImageFormat, not the ChartImageFormat
            ' used in Button1_Click; the clipboard copy is always BMP, whatever format was chosen
            ' for saving.
            Chart1.SaveImage(stream, ImageFormat.Bmp)
            ' A Bitmap built from a stream needs that stream to stay open for as long as the
            ' Bitmap is used, which is why the stream is disposed only after the bitmap.
            Dim bitmap As New Bitmap(stream)
            ' Passing True asks the clipboard to keep the data after this application exits,
            ' instead of holding only a reference owned by the process.
            Clipboard.SetDataObject(bitmap, True)
            ' Disposal order is bitmap first, then stream; disposing the stream first would close
            ' the source the Bitmap still depends on.
            bitmap.Dispose()
            stream.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-1" Then
            Dim stream As New MemoryStream()
            Chart2.SaveImage(stream, ImageFormat.Bmp)
            Dim bitmap As New Bitmap(stream)
            Clipboard.SetDataObject(bitmap, True)
            bitmap.Dispose()
            stream.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-2" Then
            Dim stream As New MemoryStream()
            Chart3.SaveImage(stream, ImageFormat.Bmp)
            Dim bitmap As New Bitmap(stream)
            Clipboard.SetDataObject(bitmap, True)
            bitmap.Dispose()
            stream.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-3" Then
            Dim stream As New MemoryStream()
            Chart4.SaveImage(stream, ImageFormat.Bmp)
            Dim bitmap As New Bitmap(stream)
            Clipboard.SetDataObject(bitmap, True)
            bitmap.Dispose()
            stream.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-4" Then
            Dim stream As New MemoryStream()
            Chart5.SaveImage(stream, ImageFormat.Bmp)
            Dim bitmap As New Bitmap(stream)
            Clipboard.SetDataObject(bitmap, True)
            bitmap.Dispose()
            stream.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-5" Then
            Dim stream As New MemoryStream()
            Chart6.SaveImage(stream, ImageFormat.Bmp)
            Dim bitmap As New Bitmap(stream)
            Clipboard.SetDataObject(bitmap, True)
            bitmap.Dispose()
            stream.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-6" Then
            Dim stream As New MemoryStream()
            Chart7.SaveImage(stream, ImageFormat.Bmp)
            Dim bitmap As New Bitmap(stream)
            Clipboard.SetDataObject(bitmap, True)
            bitmap.Dispose()
            stream.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-7" Then
            Dim stream As New MemoryStream()
            Chart8.SaveImage(stream, ImageFormat.Bmp)
            Dim bitmap As New Bitmap(stream)
            Clipboard.SetDataObject(bitmap, True)
            bitmap.Dispose()
            stream.Dispose()

        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-8" Then
            Dim stream As New MemoryStream()
            Chart9.SaveImage(stream, ImageFormat.Bmp)
            Dim bitmap As New Bitmap(stream)
            Clipboard.SetDataObject(bitmap, True)
            bitmap.Dispose()
            stream.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Strata-9" Then
            Dim stream As New MemoryStream()
            Chart10.SaveImage(stream, ImageFormat.Bmp)
            Dim bitmap As New Bitmap(stream)
            Clipboard.SetDataObject(bitmap, True)
            bitmap.Dispose()
            stream.Dispose()
        ElseIf Cbo_LoadTab.SelectedItem.ToString() = "Statistics" Then
            Dim stream As New MemoryStream()
            Chart11.SaveImage(stream, ImageFormat.Bmp)
            Dim bitmap As New Bitmap(stream)
            Clipboard.SetDataObject(bitmap, True)
            bitmap.Dispose()
            ' When no branch matches, no stream or bitmap is created, so nothing needs disposing
            ' and the clipboard keeps its earlier contents.
            stream.Dispose()
        End If
    End Sub

End Class
