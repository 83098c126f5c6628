' Lets the user spin the shown pie or doughnut chart and save any one of twelve result charts as
' an image file. Both handlers read Cbo_LoadTab's selected text and walk the same ElseIf chain to
' pick one of Chart1 to Chart12, so the chart that rotates is also the chart that gets saved.
' Timer2_Tick moves the angle variable on by one degree per tick and writes it into that chart's
' start angle. Button1_Click asks for a file name, picks an image format from its suffix and calls
' SaveImage. Option Compare Text makes every = and Select Case string match in this file
' case-insensitive.
Option Compare Text

Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Frm_PercAnalysisResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on each Timer2 tick and rotates at most one chart by one degree. It acts only when
    ''' ChkRotate is checked and lstChartType reads Pie or Doughnut. angle is declared outside this
    ''' handler, so it keeps its value between ticks. Every chart reads that same value, so
    ''' switching Cbo_LoadTab carries on from the current angle instead of starting again at zero.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' Any exception raised in the block ends the tick with no change and no message. This
        ' covers a Cbo_LoadTab with no selected item, where SelectedItem.ToString fails, and a
        ' TabPages index past the last page.
        Try
            ' The ElseIf branches are tested in order and the first match wins. Because of Option
            ' Compare Text, a selection of "percentile-all" also selects Chart1.
            If Cbo_LoadTab.SelectedItem.ToString = "Percentile-All" Then
                ' With rotation off, the tick does nothing for this chart and angle keeps its last
                ' value, so turning rotation back on resumes from that angle.
                If ChkRotate.Checked = True Then

                    Dim strfirm As String
                    ' The chart type is read fresh on every tick. Any text other than Doughnut or
                    ' Pie matches no Case, so neither angle nor the chart changes.
                    strfirm = lstChartType.Text

                    Select Case strfirm
                        Case "Doughnut"
                            ' angle goes up by one per tick and wraps once it reaches 360. From
                            ' 358 it goes to 359, then to 360, which is reset to 0, so the written
                            ' value stays between 0 and 359.
                            angle += 1
                            If (angle >= 360) Then
                                angle = 0
                            End If
                            ' PieStartAngle is a custom property on the series, set as a string.
                            ' Each new value redraws Series1 turned one degree from the last tick,
                            ' which is what makes it spin.
                            Me.Chart1.Series("Series1").Item("PieStartAngle") = angle.ToString()

                        Case "Pie"
                            ' The Pie case runs exactly the same steps as Doughnut, so both types
                            ' spin at the same rate and share the same angle.
                            angle += 1
                            If (angle >= 360) Then
                                angle = 0
                            End If
                            Me.Chart1.Series("Series1").Item("PieStartAngle") = angle.ToString()

                    End Select
                End If

            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 1-10" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(0).Text) Then
                ' This branch matches either the literal label or the caption of the first tab
                ' page. Or, unlike OrElse, evaluates both sides, so TabPages(0) is indexed even
                ' when the literal already matches. From here down, TabPages(n) pairs with Chart
                ' n+2: TabPages(0) goes with Chart2 and TabPages(9) with Chart11.
                If ChkRotate.Checked = True Then

                    Dim strfirm As String
                    strfirm = lstChartType.Text

                    Select Case strfirm
                        Case "Doughnut"
                            angle += 1
                            If (angle >= 360) Then
                                angle = 0
                            End If
                            ' Chart2 is the chart for the first decile band, 1-10.
                            Me.Chart2.Series("Series1").Item("PieStartAngle") = angle.ToString()

                        Case "Pie"
                            angle += 1
                            If (angle >= 360) Then
                                angle = 0
                            End If
                            Me.Chart2.Series("Series1").Item("PieStartAngle") = angle.ToString()

                    End Select
                End If

            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 11-20" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(1).Text) Then
                ' This branch is the same as the one before it but for the 11-20 band or the
                ' second tab's caption, and it drives Chart3.
                If ChkRotate.Checked = True Then

                    Dim strfirm As String
                    strfirm = lstChartType.Text

                    Select Case strfirm
                        Case "Doughnut"
                            angle += 1
                            If (angle >= 360) Then
                                angle = 0
                            End If
                            Me.Chart3.Series("Series1").Item("PieStartAngle") = angle.ToString()

                        Case "Pie"
                            angle += 1
                            If (angle >= 360) Then
                                angle = 0
                            End If
                            Me.Chart3.Series("Series1").Item("PieStartAngle") = angle.ToString()

                    End Select

                End If

            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 21-30" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(2).Text) Then

                ' TabPages(2) or "Percentile: 21-30" drives Chart4. The steps are unchanged from
                ' the branches above.
                If ChkRotate.Checked = True Then

                    Dim strfirm As String
                    strfirm = lstChartType.Text

                    Select Case strfirm
                        Case "Doughnut"
                            angle += 1
                            If (angle >= 360) Then
                                angle = 0
                            End If
                            Me.Chart4.Series("Series1").Item("PieStartAngle") = angle.ToString()

                        Case "Pie"
                            angle += 1
                            If (angle >= 360) Then
                                angle = 0
                            End If
                            Me.Chart4.Series("Series1").Item("PieStartAngle") = angle.ToString()

                    End Select
                End If

            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 31-40" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(3).Text) Then

                ' TabPages(3) or the 31-40 label drives Chart5.
                If ChkRotate.Checked = True Then

                    Dim strfirm As String
                    strfirm = lstChartType.Text

                    Select Case strfirm
                        Case "Doughnut"
                            angle += 1
                            If (angle >= 360) Then
                                angle = 0
                            End If
                            Me.Chart5.Series("Series1").Item("PieStartAngle") = angle.ToString()

                        Case "Pie"
                            angle += 1
                            If (angle >= 360) Then
                                angle = 0
                            End If
                            Me.Chart5.Series("Series1").Item("PieStartAngle") = angle.ToString()

                    End Select
                End If

            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 41-50" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(4).Text) Then
                ' TabPages(4) or the 41-50 label drives Chart6.
                If ChkRotate.Checked = True Then

                    Dim strfirm As String
                    strfirm = lstChartType.Text

                    Select Case strfirm
                        Case "Doughnut"
                            angle += 1
                            If (angle >= 360) Then
                                angle = 0
                            End If
                            Me.Chart6.Series("Series1").Item("PieStartAngle") = angle.ToString()

                        Case "Pie"
                            angle += 1
                            If (angle >= 360) Then
                                angle = 0
                            End If
                            Me.Chart6.Series("Series1").Item("PieStartAngle") = angle.ToString()

                    End Select
                End If

            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 51-60" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(5).Text) Then
                ' TabPages(5) or the 51-60 label drives Chart7.
                If ChkRotate.Checked = True Then
                    Dim strfirm As String
                    strfirm = lstChartType.Text

                    Select Case strfirm
                        Case "Doughnut"
                            angle += 1
                            If (angle >= 360) Then
                                angle = 0
                            End If
                            Me.Chart7.Series("Series1").Item("PieStartAngle") = angle.ToString()

                        Case "Pie"
                            angle += 1
                            If (angle >= 360) Then
                                angle = 0
                            End If
                            Me.Chart7.Series("Series1").Item("PieStartAngle") = angle.ToString()

                    End Select

                End If

            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 61-70" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(6).Text) Then
                ' TabPages(6) or the 61-70 label drives Chart8.
                If ChkRotate.Checked = True Then

                    Dim strfirm As String
                    strfirm = lstChartType.Text

                    Select Case strfirm
                        Case "Doughnut"
                            angle += 1
                            If (angle >= 360) Then
                                angle = 0
                            End If
                            Me.Chart8.Series("Series1").Item("PieStartAngle") = angle.ToString()

                        Case "Pie"
                            angle += 1
                            If (angle >= 360) Then
                                angle = 0
                            End If
                            Me.Chart8.Series("Series1").Item("PieStartAngle") = angle.ToString()

                    End Select

                End If

            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 71-80" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(7).Text) Then
                ' TabPages(7) or the 71-80 label drives Chart9.
                If ChkRotate.Checked = True Then

                    Dim strfirm As String
                    strfirm = lstChartType.Text

                    Select Case strfirm
                        Case "Doughnut"
                            angle += 1
                            If (angle >= 360) Then
                                angle = 0
                            End If
                            Me.Chart9.Series("Series1").Item("PieStartAngle") = angle.ToString()

                        Case "Pie"
                            angle += 1
                            If (angle >= 360) Then
                                angle = 0
                            End If
                            Me.Chart9.Series("Series1").Item("PieStartAngle") = angle.ToString()

                    End Select
                End If

            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 81-90" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(8).Text) Then

                ' TabPages(8) or the 81-90 label drives Chart10.
                If ChkRotate.Checked = True Then

                    Dim strfirm As String
                    strfirm = lstChartType.Text

                    Select Case strfirm
                        Case "Doughnut"
                            angle += 1
                            If (angle >= 360) Then
                                angle = 0
                            End If
                            Me.Chart10.Series("Series1").Item("PieStartAngle") = angle.ToString()

                        Case "Pie"
                            angle += 1
                            If (angle >= 360) Then
                                angle = 0
                            End If
                            Me.Chart10.Series("Series1").Item("PieStartAngle") = angle.ToString()

                    End Select
                End If

            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 91-100" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(9).Text) Then

                ' TabPages(9) or the 91-100 label drives Chart11. It is the last branch that also
                ' checks a tab caption.
                If ChkRotate.Checked = True Then
                    Dim strfirm As String
                    strfirm = lstChartType.Text

                    Select Case strfirm
                        Case "Doughnut"
                            angle += 1
                            If (angle >= 360) Then
                                angle = 0
                            End If
                            Me.Chart11.Series("Series1").Item("PieStartAngle") = angle.ToString()

                        Case "Pie"
                            angle += 1
                            If (angle >= 360) Then
                                angle = 0
                            End If
                            Me.Chart11.Series("Series1").Item("PieStartAngle") = angle.ToString()

                    End Select
                End If
            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
                ' Statistics is matched only by its literal label, with no tab caption, and it
                ' drives Chart12. A selection matching no branch leaves every chart and angle as
                ' they were.
                If ChkRotate.Checked = True Then
                    Dim strfirm As String
                    strfirm = lstChartType.Text

                    Select Case strfirm
                        Case "Doughnut"
                            angle += 1
                            If (angle >= 360) Then
                                angle = 0
                            End If
                            Me.Chart12.Series("Series1").Item("PieStartAngle") = angle.ToString()

                        Case "Pie"
                            angle += 1
                            If (angle >= 360) Then
                                angle = 0
                            End If
                            Me.Chart12.Series("Series1").Item("PieStartAngle") = angle.ToString()

                    End Select
                End If
            End If


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Saves the chart picked by Cbo_LoadTab to a file chosen by the user. The image format comes
    ''' from the file name's suffix, not from the filter the user picked. Nothing here catches
    ''' exceptions, so a missing selection or a failed write leaves this handler as an unhandled
    ''' error.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim saveImgDLG As New SaveFileDialog
        ' The filter entries are numbered from 1 in this order: Bitmap 1, JPEG 2, PNG 3, EMF 4,
        ' GIF 5, TIFF 6, All files 7.
        saveImgDLG.Filter = "Bitmap (*.bmp)|*.bmp|JPEG (*.jpg)|*.jpg|PNG (*.png)|*.png|EMF (*.emf)|*.emf|GIF (*.gif)|*.gif|TIFF (*.tif)|*.tif|All files (*.*)|*.*"

        ' FilterIndex is 1-based, so 2 opens the dialog with the JPEG entry chosen.
        saveImgDLG.FilterIndex = 2
        ' RestoreDirectory puts the process's current directory back after the dialog closes, so
        ' browsing to another folder does not change where later relative paths resolve.
        saveImgDLG.RestoreDirectory = True

        ' Cancelling or closing the dialog skips both the format choice and the save.
        If saveImgDLG.ShowDialog() = DialogResult.OK Then
            ' Bmp is the starting format, and a name that matches none of the suffixes below keeps
            ' it. For example, "report.txt", which the All files filter allows, is written as a
            ' bitmap.
            Dim imgfmt As ChartImageFormat = ChartImageFormat.Bmp
            ' EndsWith is a .NET string method, so Option Compare Text does not apply to it. Each
            ' check passes OrdinalIgnoreCase, so "chart.JPG" is saved as Jpeg. The
            ' suffix is checked without the dot.
            If saveImgDLG.FileName.EndsWith("bmp", StringComparison.OrdinalIgnoreCase) Then
                imgfmt = ChartImageFormat.Bmp
            Else
                ' The suffixes are tested in turn as bmp, jpg, emf, gif, png, tif, and the first
                ' match sets the format.
                If saveImgDLG.FileName.EndsWith("jpg", StringComparison.OrdinalIgnoreCase) Then
                    imgfmt = ChartImageFormat.Jpeg
                Else
                    If saveImgDLG.FileName.EndsWith("emf", StringComparison.OrdinalIgnoreCase) Then
                        imgfmt = ChartImageFormat.Emf
                    Else
                        If saveImgDLG.FileName.EndsWith("gif", StringComparison.OrdinalIgnoreCase) Then
                            imgfmt = ChartImageFormat.Gif
                        Else
                            If saveImgDLG.FileName.EndsWith("png", StringComparison.OrdinalIgnoreCase) Then
                                imgfmt = ChartImageFormat.Png
                            Else
                                ' Only the three-letter suffix tif is tested here, so a name must
                                ' end in tif to be saved as Tiff.
                                If saveImgDLG.FileName.EndsWith("tif", StringComparison.OrdinalIgnoreCase) Then
                                    imgfmt = ChartImageFormat.Tiff
                                Else
                                    If saveImgDLG.FileName.EndsWith("svg", StringComparison.OrdinalIgnoreCase) Then

                                        imgfmt = ChartImageFormat.Jpeg
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' This chain repeats Timer2_Tick's order and mapping, so the same selection picks the
            ' same chart. The image is written straight to the chosen path in imgfmt.
            If Cbo_LoadTab.SelectedItem.ToString = "Percentile-All" Then
                Chart1.SaveImage(saveImgDLG.FileName, imgfmt)

            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 1-10" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(0).Text) Then
                ' Chart2 is saved when the 1-10 label or the first tab's caption is selected.
                ' Because Or evaluates both sides, TabPages(0) must exist even when the literal
                ' matches.
                Chart2.SaveImage(saveImgDLG.FileName, imgfmt)

            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 11-20" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(1).Text) Then
                Chart3.SaveImage(saveImgDLG.FileName, imgfmt)

            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 21-30" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(2).Text) Then
                Chart4.SaveImage(saveImgDLG.FileName, imgfmt)

            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 31-40" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(3).Text) Then
                Chart5.SaveImage(saveImgDLG.FileName, imgfmt)

            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 41-50" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(4).Text) Then
                Chart6.SaveImage(saveImgDLG.FileName, imgfmt)

            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 51-60" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(5).Text) Then
                Chart7.SaveImage(saveImgDLG.FileName, imgfmt)

            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 61-70" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(6).Text) Then
                Chart8.SaveImage(saveImgDLG.FileName, imgfmt)

            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 71-80" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(7).Text) Then
                Chart9.SaveImage(saveImgDLG.FileName, imgfmt)

            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 81-90" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(8).Text) Then
                Chart10.SaveImage(saveImgDLG.FileName, imgfmt)

            ElseIf (Cbo_LoadTab.SelectedItem.ToString = "Percentile: 91-100" Or Cbo_LoadTab.SelectedItem.ToString = TabControl1.TabPages(9).Text) Then
                ' Chart11 is saved when the 91-100 label or the tenth tab's caption is selected.
                Chart11.SaveImage(saveImgDLG.FileName, imgfmt)

            ElseIf Cbo_LoadTab.SelectedItem.ToString = "Statistics" Then
                ' Chart12 is saved only for the literal Statistics label. If no branch matches, no
                ' file is written and no message is shown.
                Chart12.SaveImage(saveImgDLG.FileName, imgfmt)

            End If
        End If
    End Sub

End Class
