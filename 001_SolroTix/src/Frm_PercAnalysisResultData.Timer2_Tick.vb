' Rotates and exports whichever of twelve charts the Cbo_LoadTab selection points at. Both
' handlers turn the selected text into a chart by the same ElseIf chain: "Percentile-All" picks
' Chart1, each decile label or the text of tab pages 0 to 9 picks Chart2 to Chart11, and
' "Statistics" picks Chart12. Timer2_Tick moves the form's single angle field on by one degree per
' tick and writes it to that chart's pie start angle. Button1_Click writes that same chart to an
' image file. Option Compare Text makes the = and Select Case string tests here ignore case, so
' "pie" or "statistics" also match.
Option Compare Text

Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A tick changes anything only when ChkRotate is checked and a branch matches. Because one
    ''' angle field serves every branch, switching to another chart carries on from the current
    ''' angle instead of from zero. Cbo_LoadTab must have a selected item, since calling ToString on
    ''' Nothing throws.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick   'Chart Rotation
        ' The branches are tested top to bottom and the first match wins. They join their tests
        ' with Or, which does not short-circuit, so every tested branch also reads
        ' TabPages(n).Text even when the label already matched. TabControl1 must hold enough pages
        ' for the branches reached, which means ten before the "Statistics" test is ever reached.
        If Cbo_LoadTab.SelectedItem.ToString = "Percentile-All" Then
            If ChkRotate.Checked = True Then
                ' lstChartType.Text is read fresh on each tick, so a chart type other than
                ' Doughnut or Pie leaves angle untouched and writes nothing, freezing the chart at
                ' its present start angle.
                Select Case lstChartType.Text
                    Case "Doughnut"
                        ' The wrap keeps angle in 0 to 359. From 358 the increment gives 359,
                        ' which is written; on the next tick it gives 360, which the following
                        ' line resets to 0. The written values therefore cycle 359, 0, 1 and
                        ' onward.
                        angle += 1
                        If angle >= 360 Then angle = 0
                        ' PieStartAngle is a custom property of the series, held as a string, so
                        ' the integer goes through ToString, and the chart then draws its first
                        ' slice from that angle. Every chart this handler touches must have a
                        ' series named "Series1".
                        Chart1.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart1.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 1-10" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(0).Text Then
            ' From here on each branch pairs a fixed decile label with the live text of one tab
            ' page, index n for Chart n+2. For example, "Percentile: 41-50" or the text of
            ' TabPages(4) drives Chart6.
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart2.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart2.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 11-20" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(1).Text Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart3.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart3.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 21-30" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(2).Text Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart4.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart4.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 31-40" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(3).Text Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart5.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart5.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 41-50" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(4).Text Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart6.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart6.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 51-60" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(5).Text Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart7.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart7.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 61-70" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(6).Text Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart8.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart8.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 71-80" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(7).Text Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart9.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart9.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 81-90" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(8).Text Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart10.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart10.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 91-100" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(9).Text Then
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart11.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart11.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
            ' "Statistics" matches only its label, with no tab page alternative, and drives
            ' Chart12. When no branch matches, the tick does nothing.
            If ChkRotate.Checked = True Then
                Select Case lstChartType.Text
                    Case "Doughnut"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart12.Series("Series1")("PieStartAngle") = angle.ToString()
                    Case "Pie"
                        angle += 1
                        If angle >= 360 Then angle = 0
                        Chart12.Series("Series1")("PieStartAngle") = angle.ToString()
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks for a file name, picks an image format from its ending, then saves the chart chosen by
    ''' the same Cbo_LoadTab chain as the timer. Cancelling the dialog saves nothing, and the Using
    ''' block disposes of the dialog either way.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Using sfd As SaveFileDialog = New SaveFileDialog()
        sfd.Filter = "Bitmap (*.bmp)|*.bmp|JPEG (*.jpg)|*.jpg|PNG (*.png)|*.png|EMF (*.emf)|*.emf|GIF (*.gif)|*.gif|TIFF (*.tif)|*.tif|All files (*.*)|*.*"
        ' FilterIndex is one-based, so 2 preselects the JPEG entry of the filter list.
        sfd.FilterIndex = 2
        ' RestoreDirectory puts the process's current directory back after the dialog closes, so
        ' browsing in it does not change that directory.
        sfd.RestoreDirectory = True
        If sfd.ShowDialog() = DialogResult.OK Then
            ' Bmp is the fallback when the name's ending matches none of the tests below. For
            ' example, "chart.tiff" ends in "iff", not "tif", and "chart.jpeg" ends in "peg", not
            ' "jpg", so both are saved as bitmaps.
            Dim format As System.Windows.Forms.DataVisualization.Charting.ChartImageFormat = System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Bmp
            ' EndsWith is a .NET string method, so Option Compare Text does not apply. Each test
            ' passes OrdinalIgnoreCase, so a name ending in "PNG" is saved as Png. The dot is not
            ' checked, so any name ending in these letters matches.
            If sfd.FileName.EndsWith("bmp", StringComparison.OrdinalIgnoreCase) Then
                format = System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Bmp
            ElseIf sfd.FileName.EndsWith("jpg", StringComparison.OrdinalIgnoreCase) Then
                format = System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Jpeg
            ElseIf sfd.FileName.EndsWith("emf", StringComparison.OrdinalIgnoreCase) Then
                format = System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Emf
            ElseIf sfd.FileName.EndsWith("gif", StringComparison.OrdinalIgnoreCase) Then
                format = System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Gif
            ElseIf sfd.FileName.EndsWith("png", StringComparison.OrdinalIgnoreCase) Then
                format = System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Png
            ElseIf sfd.FileName.EndsWith("tif", StringComparison.OrdinalIgnoreCase) Then
                format = System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Tiff
            ElseIf sfd.FileName.EndsWith("svg", StringComparison.OrdinalIgnoreCase) Then
                format = System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Jpeg
            End If
            ' The selection is read only after the dialog closes, and only the chart the matching
            ' branch picks is written; a selection that matches no branch writes no file.
            ' SaveImage renders the chart as it stands, so a rotating pie is saved at its present
            ' start angle.
            If Cbo_LoadTab.SelectedItem.ToString = "Percentile-All" Then
                Chart1.SaveImage(sfd.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 1-10" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(0).Text Then
                ' As in the timer, the ten decile branches also accept the text of tab pages 0 to
                ' 9. Their Or tests read each page up to and including the matching branch, so the
                ' tab control needs those pages for the save to reach its target.
                Chart2.SaveImage(sfd.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 11-20" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(1).Text Then
                Chart3.SaveImage(sfd.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 21-30" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(2).Text Then
                Chart4.SaveImage(sfd.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 31-40" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(3).Text Then
                Chart5.SaveImage(sfd.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 41-50" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(4).Text Then
                Chart6.SaveImage(sfd.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 51-60" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(5).Text Then
                Chart7.SaveImage(sfd.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 61-70" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(6).Text Then
                Chart8.SaveImage(sfd.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 71-80" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(7).Text Then
                Chart9.SaveImage(sfd.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 81-90" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(8).Text Then
                Chart10.SaveImage(sfd.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Percentile: 91-100" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(9).Text Then
                Chart11.SaveImage(sfd.FileName, format)
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
                ' Chart12 is saved only for the "Statistics" label, which is compared without
                ' regard to case under Option Compare Text.
                Chart12.SaveImage(sfd.FileName, format)
            End If
        End If
        End Using
    End Sub

End Class
